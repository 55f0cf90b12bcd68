' Builds a cabinet package from a Flash movie, four images and an optional extra DLL chosen on a
' form, so they can be installed as a panel in a folder named by the user. The picker handlers
' fill text boxes and remember the last folder used in m_strCurrentPath, and later dialogs open in
' that folder. The Create Package handler runs a fixed sequence: validate and normalize the boxes,
' copy the sources under fixed short names into a temp folder, make that folder current, write a
' makecab directive file and an XML install descriptor there, run makecab, copy Result.cab to the
' chosen target, then delete the temp files and folder. The copy step, the directive file, the XML
' and the cleanup all use the same fixed short names, so a change to one must be made in all four.
Imports System.Windows.Forms
Imports System.IO
Imports System.Math

Public Class PackagerApplicationForm
    ''' <summary>
    ''' Both files are written and deleted by relative name, so they land in whatever folder is
    ''' current; the create handler makes the temp folder current before they are used. The XML name
    ''' is also listed in the directive file, so it goes into the cabinet.
    ''' </summary>
    Private Const m_strDDF_Filename As String = "_setup.ddf"
    Private Const m_strXML_Filename As String = "_setup.xml"
    ''' <summary>
    ''' Default component file names, joined to m_strDefaultComponentPath at load time to prefill
    ''' the picker boxes.
    ''' </summary>
    Private Const m_strDefault_SWF As String = "Flash.swf"
    Private Const m_strDefault_PortraitBMP As String = "Portrait.bmp"
    Private Const m_strDefault_LandscapeBMP As String = "Landscape.bmp"
    Private Const m_strDefault_LargePortraitBMP As String = "LargePortrait.bmp"
    Private Const m_strDefault_LargeLandscapeBMP As String = "LargeLandscape.bmp"
    ''' <summary>
    ''' Fixed folder name under the user's temp folder; every run uses this same folder, and the
    ''' cleanup deletes it together with all its contents.
    ''' </summary>
    Private Const m_strTempFolder As String = "FLASHPNL.TMP"
    ''' <summary>
    ''' Taken from the process's current directory when the form is created, which need not be where
    ''' the executable lives.
    ''' </summary>
    Private m_strApplicationPath As String = System.Environment.CurrentDirectory
    Private m_strDefaultComponentPath As String = m_strApplicationPath + "\DefaultComponents"
    ''' <summary>
    ''' Shared state: the folder of the last file picked or saved. Each dialog opens here, and the
    ''' current directory is set back to it after a run. It starts at MyDocuments.
    ''' </summary>
    Private m_strCurrentPath As String = FileIO.SpecialDirectories.MyDocuments
    Private m_strTempPath As String = FileIO.SpecialDirectories.Temp + "\" + m_strTempFolder
    ''' <summary>
    ''' Prefills the boxes with the default component files and selects the rdoSemcApi option. If
    ''' that changes the option's state, its CheckedChanged handler disables the DLL picker.
    ''' </summary>
    Private Sub PackagerApplicationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialize values
        SelectSWF_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_SWF
        SelectPortraitBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_PortraitBMP
        SelectLandscapeBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_LandscapeBMP
        SelectLargePortraitBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_LargePortraitBMP
        SelectLargeLandscapeBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_LargeLandscapeBMP
        rdoSemcApi.Checked = True
    End Sub
    'Select SWF File  button handler
    Private Sub SelectSWF_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectSWF_Button.Click
        ' Each picker button passes only its own title, filter and target box to
        ' SelectNewComponent.
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Flash_SWF_File, My.Resources.PackagerApplicationStrings.Filter_Flash_SWF_File, SelectSWF_Textbox)
    End Sub
    'Select Portrait BMP  button handler
    Private Sub SelectPortraitBMP_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectPortraitBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Portrait_BMP_File, My.Resources.PackagerApplicationStrings.Filter_BMP_File, SelectPortraitBMP_Textbox)
    End Sub
    'Select Landscape BMP  button handler
    Private Sub SelectLandscapeBMP_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLandscapeBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Landscape_BMP_File, My.Resources.PackagerApplicationStrings.Filter_BMP_File, SelectLandscapeBMP_Textbox)
    End Sub
    'Select Large Portrait BMP  button handler
    Private Sub SelectLargePortrait_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLargePortraitBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Large_Portrait_BMP_File, My.Resources.PackagerApplicationStrings.Filter_BMP_File, SelectLargePortraitBMP_Textbox)
    End Sub
    'Select Large Landscape BMP  button handler
    Private Sub SelectLargeLandscapeBMP_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLargeLandscapeBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Large_Landscape_BMP_File, My.Resources.PackagerApplicationStrings.Filter_BMP_File, SelectLargeLandscapeBMP_Textbox)
    End Sub
    'This function handles all the Select<Component> button clicks
    Private Sub SelectNewComponent(ByVal strDialogTitle As String, ByVal strDialogFilter As String, ByVal textboxToUpdate As System.Windows.Forms.TextBox)
        ' Shows an open dialog in the remembered folder and, on OK, writes the chosen path into
        ' the given box. A typed name that does not exist is rejected with a message and changes
        ' neither the box nor the remembered folder. On success its folder part becomes
        ' m_strCurrentPath, so the next dialog of either kind opens there.
        Dim Dialog As OpenFileDialog = New OpenFileDialog

        'Initialize
        Dialog.Title = strDialogTitle
        Dialog.InitialDirectory = m_strCurrentPath
        Dialog.RestoreDirectory = False
        Dialog.Filter = strDialogFilter
        ' FilterIndex is 1-based, so this selects the first description and pattern pair in the
        ' filter string.
        Dialog.FilterIndex = 1
        If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Not My.Computer.FileSystem.FileExists(Dialog.FileName) Then
                MsgBox(My.Resources.PackagerApplicationStrings.Error_File_not_found, MsgBoxStyle.Exclamation, My.Resources.PackagerApplicationStrings.Error_File_not_found)
            Else
                m_strCurrentPath = ExtractPath(Dialog.FileName)
                textboxToUpdate.Text = Dialog.FileName
            End If
        End If
    End Sub
    'Select Package CAB File button handler
    Private Sub SelectCAB_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectCAB_Button.Click
        ' Picks the output cabinet path. There is no existence check here because the file may be
        ' new; overwrite confirmation happens later in ValidateComponentNames. ValidateNames makes
        ' the dialog accept only valid file names.
        Dim Dialog As New SaveFileDialog

        'Initialize
        Dialog.Title = My.Resources.PackagerApplicationStrings.Select_Output_CAB_File
        Dialog.InitialDirectory = m_strCurrentPath
        Dialog.RestoreDirectory = False
        Dialog.Filter = My.Resources.PackagerApplicationStrings.Filter_CAB_File
        Dialog.FilterIndex = 1
        Dialog.ValidateNames = True
        If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_strCurrentPath = ExtractPath(Dialog.FileName)
            SelectCAB_Textbox.Text = Dialog.FileName
        End If
    End Sub
    ''' <summary>
    ''' Copies each chosen source into the temp folder under its fixed short name, overwriting
    ''' anything left from an earlier run. Each suffix must match the DDF entries in MakeDDF_File
    ''' and the Source values in MakeXML_File. For example, the portrait image goes to FLASHP~1.003,
    ''' and the XML extracts FLASHP~1.003 as the portrait file. This relies on
    ''' ValidateComponentNames having created the temp folder and made the source paths absolute.
    ''' </summary>
    Private Sub CopySrcToTemp()
        FileIO.FileSystem.CopyFile(SelectSWF_Textbox.Text, m_strTempPath & "\" & "FLASHP~1.001", True)
        FileIO.FileSystem.CopyFile(SelectPortraitBMP_Textbox.Text, m_strTempPath & "\" & "FLASHP~1.003", True)
        FileIO.FileSystem.CopyFile(SelectLandscapeBMP_Textbox.Text, m_strTempPath & "\" & "FLASHP~1.006", True)
        FileIO.FileSystem.CopyFile(SelectLargePortraitBMP_Textbox.Text, m_strTempPath & "\" & "FLASHP~1.004", True)
        FileIO.FileSystem.CopyFile(SelectLargeLandscapeBMP_Textbox.Text, m_strTempPath & "\" & "FLASHP~1.005", True)
        ' The DLL is copied only under the same condition that MakeDDF_File and MakeXML_File test:
        ' the custom option is chosen and a path is given. This keeps the copy, the cabinet
        ' listing and the install entries consistent.
        If rdoCustom.Checked And SelectMMIDLL_Textbox.Text <> "" Then
            FileIO.FileSystem.CopyFile(SelectMMIDLL_Textbox.Text, m_strTempPath & "\" & "FLASHP~1.002", True)
        End If
    End Sub

    ''' <summary>
    ''' Copies from the absolute temp path, so it works whatever the current directory is. It must
    ''' run before RemoveTemporaryFiles, which deletes Result.cab. If makecab produced no
    ''' Result.cab, the copy raises and the function returns False.
    ''' </summary>
    Private Function CopyTempToResult() As Boolean
        ' Copy errors are not raised here. The result tells the caller whether the new cabinet
        ' reached the target, since an old file of that name may still be there.
        On Error Resume Next
        FileIO.FileSystem.CopyFile(m_strTempPath & "\Result.cab", SelectCAB_Textbox.Text, True)
        Return Err.Number = 0
    End Function

    'Create Package button handler
    Private Sub CreatePackage_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreatePackage_Button.Click
        ' Runs the whole build synchronously on the UI thread, and the order of steps matters. The
        ' temp copies need the folder that validation creates. The DDF and XML are written by
        ' relative name, so the temp folder must be current first. Makecab reads the DDF from
        ' there, and the result must be copied out before cleanup deletes it.
        Dim bValid As Boolean = False
        'Disable the Create Package button while we do the operation (otherwise can create multiple run instances)
        CreatePackage_Button.Enabled = False
        'Validate the textbox entries before starting 
        bValid = ValidateComponentNames()
        'Start creating the package if entries are valid
        If bValid Then
            'Copy the source files to the temporary working directory
            CopySrcToTemp()

            'Switch to the temporary working directory
            System.IO.Directory.SetCurrentDirectory(m_strTempPath)

            'Prepare required files
            MakeDDF_File()
            MakeXML_File()

            'Create the CAB file
            ShellToMakeCab()

            'Copy back the deliverable cab file to the desired location and name
            'Switch back to current directory
            Dim bCopied As Boolean = CopyTempToResult()
            ' Deletes the temp files by relative name while the temp folder is still current, then
            ' leaves that folder and removes it.
            RemoveTemporaryFiles()

            ' Sets the current directory to the last dialog folder, not to the directory the
            ' program started in; RemoveTemporaryFiles has already done the same.
            System.IO.Directory.SetCurrentDirectory(m_strCurrentPath)

            'Display results to user
            If bCopied Then
                ' Success is judged by the copy itself: a file left from before does not count.
                MsgBox(My.Resources.PackagerApplicationStrings.CAB_file_successfully_created, MsgBoxStyle.Information, My.Resources.PackagerApplicationStrings.SUCCESS)
            Else
                MsgBox(My.Resources.PackagerApplicationStrings.CAB_file_was_not_created, MsgBoxStyle.Exclamation, My.Resources.PackagerApplicationStrings.FAILED)
            End If
            ' After a run the cancel button is relabelled and focused; its handler still just ends
            ' the process.
            Cancel_Button.Text = "Exit"
            Cancel_Button.Focus()
        End If
        'Enable back the Create Package button for a new run
        CreatePackage_Button.Enabled = True
    End Sub
    ''' <summary>
    ''' Prefixes a bare name that has no folder part with the MyDocuments path; strings containing
    ''' \, / or :, and empty strings, are left unchanged. Callers pass a text box's Text property
    ''' ByRef, and Visual Basic writes the changed value back to the property after the call.
    ''' Example: "movie.swf" becomes MyDocuments\movie.swf, while "C:movie.swf" stays as it is
    ''' because ExtractPath returns "C:".
    ''' </summary>
    Private Sub AddFullPath(ByRef Text As String)
        If ExtractPath(Text) = "" And Text <> "" Then
            Text = FileIO.SpecialDirectories.MyDocuments + "\" + Text
        End If
    End Sub
    'Validate the text box entries
    Private Function ValidateComponentNames() As Boolean
        ' Trims and resolves all boxes in place, then checks them in a fixed order and reports
        ' only the first problem, focusing the box concerned. ctl is set to the SWF box before any
        ' check, so it always holds a control to focus. Returns True only when all entries pass
        ' and the target cabinet may be written: either it does not exist, or the user agreed to
        ' overwrite it and it is not read-only. If the user declines the overwrite, it returns
        ' False without a message.
        Dim ctl As Control

        'Init values
        Dim bOverWrite = False
        Dim bExit = False
        Dim strErrorText As String = ""

        'Trim the text box entries
        ctl = SelectSWF_Textbox
        SelectSWF_Textbox.Text = Trim(SelectSWF_Textbox.Text)
        SelectMMIDLL_Textbox.Text = Trim(SelectMMIDLL_Textbox.Text)
        SelectPortraitBMP_Textbox.Text = Trim(SelectPortraitBMP_Textbox.Text)
        SelectLandscapeBMP_Textbox.Text = Trim(SelectLandscapeBMP_Textbox.Text)
        SelectLargePortraitBMP_Textbox.Text = Trim(SelectLargePortraitBMP_Textbox.Text)
        SelectLargeLandscapeBMP_Textbox.Text = Trim(SelectLargeLandscapeBMP_Textbox.Text)
        SelectAppName_Textbox.Text = Trim(SelectAppName_Textbox.Text)
        SelectAppDescription_Textbox.Text = Trim(SelectAppDescription_Textbox.Text)
        SelectCAB_Textbox.Text = Trim(SelectCAB_Textbox.Text)

        'If there is no path specified, assume the file(s) to be in user defined MyDocuments
        AddFullPath(SelectSWF_Textbox.Text)
        AddFullPath(SelectPortraitBMP_Textbox.Text)
        AddFullPath(SelectLandscapeBMP_Textbox.Text)
        AddFullPath(SelectLargePortraitBMP_Textbox.Text)
        AddFullPath(SelectLargeLandscapeBMP_Textbox.Text)
        AddFullPath(SelectCAB_Textbox.Text)
        ' The DLL path is resolved only for the custom option, the one case in which it is used.
        If rdoCustom.Checked Then
            AddFullPath(SelectMMIDLL_Textbox.Text)
        End If

        'If the cab filename is not valid, add ".cab" extension to it
        Dim strCabFilename As String
        ' This upper-cased copy serves only for a case-insensitive test. Examples: "out" becomes
        ' "out.cab" and "out.Cab" stays as it is. "C:\Docs\" and "D:" are left alone, so
        ' ExtractFilename returns an empty name and the cabinet-not-specified check below catches
        ' them.
        strCabFilename = SelectCAB_Textbox.Text.ToUpper
        If strCabFilename.EndsWith(".CAB") = False And _
        strCabFilename.EndsWith("/") = False And _
         strCabFilename.EndsWith("\") = False And _
          strCabFilename.EndsWith(":") = False And _
           strCabFilename <> "" Then
            SelectCAB_Textbox.Text = SelectCAB_Textbox.Text + ".cab"
        End If

        'Check for valid entries in the text boxes
        If SelectSWF_Textbox.Text = "" Then
            ' The first failing check in this chain wins. The chain checks, in order: required
            ' boxes not empty, allowed characters in the application name, a cabinet file name,
            ' the DLL for the custom option, that the source files exist, and finally their
            ' extensions. Extension tests are case-insensitive, and all four image boxes accept
            ' either .bmp or .png.
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Flash_SWF_file_not_specified
            ctl = SelectSWF_Textbox
        ElseIf SelectPortraitBMP_Textbox.Text = "" Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Portrait_BMP_file_not_specified
            ctl = SelectPortraitBMP_Textbox
        ElseIf SelectLandscapeBMP_Textbox.Text = "" Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Landscape_BMP_file_not_specified
            ctl = SelectLandscapeBMP_Textbox
        ElseIf SelectLargePortraitBMP_Textbox.Text = "" Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Large_Portrait_BMP_file_not_specified
            ctl = SelectLargePortraitBMP_Textbox
        ElseIf SelectLargeLandscapeBMP_Textbox.Text = "" Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Large_Landscape_BMP_file_not_specified
            ctl = SelectLargeLandscapeBMP_Textbox
        ElseIf SelectAppName_Textbox.Text = "" Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Application_Name_not_specified
            ctl = SelectAppName_Textbox
        ElseIf ValidateString(SelectAppName_Textbox.Text) = False Then
            ' The application name is used as a folder name, inside XML attribute values and in a
            ' registry key path. ValidateString limits it to letters, digits and spaces, which
            ' also keeps it free of characters that need XML escaping.
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Internal_folder_name_contains_invalid_characters
            ctl = SelectAppName_Textbox
        ElseIf ExtractFilename(SelectCAB_Textbox.Text) = "" Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Cabinet_file_not_specified
            ctl = SelectCAB_Textbox
        ElseIf rdoCustom.Checked And SelectMMIDLL_Textbox.Text = "" Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_MMI_DLL_file_not_specified
            ctl = SelectMMIDLL_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectSWF_Textbox.Text) Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Flash_SWF_file_not_found
            ctl = SelectSWF_Textbox
        ElseIf rdoCustom.Checked And (SelectMMIDLL_Textbox.Text <> "") And (Not My.Computer.FileSystem.FileExists(SelectMMIDLL_Textbox.Text)) Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_MMI_DLL_file_not_found
            ctl = SelectMMIDLL_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectPortraitBMP_Textbox.Text) Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Portrait_BMP_file_not_found
            ctl = SelectPortraitBMP_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectLandscapeBMP_Textbox.Text) Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Landscape_BMP_file_not_found
            ctl = SelectLandscapeBMP_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectLargePortraitBMP_Textbox.Text) Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Large_Portrait_BMP_file_not_found
            ctl = SelectLargePortraitBMP_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectLargeLandscapeBMP_Textbox.Text) Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Large_Landscape_BMP_file_not_found
            ctl = SelectLargeLandscapeBMP_Textbox
        ElseIf Not SelectSWF_Textbox.Text.ToLower.EndsWith(".swf") Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            ctl = SelectSWF_Textbox
        ElseIf rdoCustom.Checked And (SelectMMIDLL_Textbox.Text <> "") And (Not SelectMMIDLL_Textbox.Text.ToLower.EndsWith(".dll")) Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            ctl = SelectMMIDLL_Textbox
        ElseIf Not SelectPortraitBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectPortraitBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            ctl = SelectPortraitBMP_Textbox
        ElseIf Not SelectLandscapeBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectLandscapeBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            ctl = SelectLandscapeBMP_Textbox
        ElseIf Not SelectLargePortraitBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectLargePortraitBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            ctl = SelectLargePortraitBMP_Textbox
        ElseIf Not SelectLargeLandscapeBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectLargeLandscapeBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrorText = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            ctl = SelectLargeLandscapeBMP_Textbox
        Else
            'No error yet. Check for temp directory
            FileIO.FileSystem.CreateDirectory(m_strTempPath)

            ' Creating a folder that already exists is not an error; this test then reports a temp
            ' folder that is still missing.
            If Not FileIO.FileSystem.DirectoryExists(m_strTempPath) Then
                strErrorText = My.Resources.PackagerApplicationStrings.Error_Temp_Folder_Denided_p1
                strErrorText = strErrorText + FileIO.SpecialDirectories.Temp
                strErrorText = strErrorText + My.Resources.PackagerApplicationStrings.Error_Temp_Folder_Denided_p2
            End If

            If ExtractPath(SelectCAB_Textbox.Text) = "" Then
                SelectCAB_Textbox.Text = m_strApplicationPath + "\" + SelectCAB_Textbox.Text
            End If
            'No errors yet. Check for CAB file with same name. 
            If My.Computer.FileSystem.FileExists(SelectCAB_Textbox.Text) Then
                'Ask the user to reconsider
                If MessageBox.Show(My.Resources.PackagerApplicationStrings.Question_overwrite_CAB, "Create Package", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'OK to over-write. Check the read-only attribute
                    Dim CabInfo As FileInfo = My.Computer.FileSystem.GetFileInfo(SelectCAB_Textbox.Text)
                    ' Attributes is a set of bit flags, so the read-only flag is tested by
                    ' masking.
                    If (CabInfo.Attributes And FileAttributes.ReadOnly) <> 0 Then
                        strErrorText = My.Resources.PackagerApplicationStrings.Error_Cannot_overwrite_readonly_CAB_file
                        ctl = SelectCAB_Textbox
                    Else
                        bOverWrite = True
                    End If
                Else
                    bExit = True
                End If
            Else
                'CAB file does not exist, OK to create
                bOverWrite = True
            End If
        End If
        'If there was some error, show the error message and exit now
        If (Not bOverWrite) And (Not bExit) Then
            ' With neither flag set, a check has failed; the message text is also used as the box
            ' title. A declined overwrite sets bExit, which skips this message.
            ctl.Focus()
            MsgBox(strErrorText, MsgBoxStyle.Exclamation, strErrorText)
        End If
        'Return status of text box settings 
        Return bOverWrite
    End Function
    'Make sure the string has "A to Z" or "a to z" or "0 to 9" or "Space" only  
    Private Function ValidateString(ByVal str As String) As Boolean
        ' Returns True when every character is an ASCII letter, a digit or a space, so an empty
        ' string passes; the caller rejects empty names first. Example: "My Panel 2" passes, while
        ' "My-Panel" fails at the hyphen and the loop stops there.
        Dim bRet = True
        Dim tempstr As Char() = str.ToCharArray 'create character array from our given string
        Dim i As Integer 'counter
        For i = 0 To tempstr.Length - 1 'loop through our characters one by one
            If Not ((tempstr(i) >= "A"c) And ((tempstr(i)) <= "Z"c)) Then 'Check for A-Z
                If Not ((tempstr(i) >= "a"c) And ((tempstr(i)) <= "z"c)) Then 'Check for a-z 
                    If Not ((tempstr(i) >= "0"c) And ((tempstr(i)) <= "9"c)) Then 'Check for Numbers
                        If Not tempstr(i) = " "c Then 'Check for Space
                            'not A-Z or a-z or 0-9 or SPACE = not allowed
                            bRet = False
                        End If
                    End If
                End If
            End If
            If bRet = False Then 'if a flag has become false ( = not allowed char found) then exit the loop (processing further chars would not reset the flag)
                Exit For
            End If
        Next
        Return bRet
    End Function
    ' Make DDF file used for packaging
    Private Sub MakeDDF_File()
        ' Writes the makecab directive file into the current directory, which must be the temp
        ' folder. The .Set lines configure one compressed cabinet named Result.cab in the current
        ' folder (DiskDirectory1 is empty). They also send makecab's inf and report output to
        ' Inf.tmp and Rpt.tmp, which RemoveTemporaryFiles deletes. Each file line gives the source
        ' name followed by the name stored in the cabinet; the XML comes first, then the short
        ' names written by CopySrcToTemp.
        Dim DDFStream As StreamWriter = New StreamWriter(m_strDDF_Filename, False)

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Started_creating_DDF_file + "  " + m_strDDF_Filename)

        DDFStream.WriteLine(".Set Cabinet=ON")
        DDFStream.WriteLine(".Set Compress=ON")
        DDFStream.WriteLine(".Set CabinetFileCountThreshold=0")
        DDFStream.WriteLine(".Set FolderFileCountThreshold=0")
        DDFStream.WriteLine(".Set FolderSizeThreshold=0")
        DDFStream.WriteLine(".Set MaxCabinetSize=0")
        DDFStream.WriteLine(".Set MaxDiskFileCount=0")
        DDFStream.WriteLine(".Set MaxDiskSize=0")
        DDFStream.WriteLine(".Set ReservePerCabinetSize=0")
        DDFStream.WriteLine(".Set ReservePerDataBlockSize=0")
        DDFStream.WriteLine(".Set ReservePerFolderSize=50")
        DDFStream.WriteLine(".Set UniqueFiles=OFF")

        DDFStream.WriteLine(".Set DiskDirectory1=""""")
        DDFStream.WriteLine(".Set DiskLabel1=Setup")

        DDFStream.WriteLine(".Set InfFileName=""Inf.tmp""")
        DDFStream.WriteLine(".Set RptFileName=""Rpt.tmp""")

        DDFStream.WriteLine(".Set CabinetName1=""Result.cab""")

        DDFStream.WriteLine("""" + m_strXML_Filename + """" + " " + m_strXML_Filename)
        DDFStream.WriteLine("""FLASHP~1.001"" FLASHP~1.001")
        DDFStream.WriteLine("""FLASHP~1.003"" FLASHP~1.003")
        DDFStream.WriteLine("""FLASHP~1.006"" FLASHP~1.006")
        DDFStream.WriteLine("""FLASHP~1.004"" FLASHP~1.004")
        DDFStream.WriteLine("""FLASHP~1.005"" FLASHP~1.005")
        ' Same condition as in CopySrcToTemp; listing the DLL without having copied it would point
        ' makecab at a missing file.
        If rdoCustom.Checked And SelectMMIDLL_Textbox.Text <> "" Then
            DDFStream.WriteLine("""FLASHP~1.002"" FLASHP~1.002")
        End If

        ' Closing flushes the writer, so makecab reads the complete file.
        DDFStream.Close()

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Finished_creating_DDF_file + "  " + m_strDDF_Filename)
    End Sub
    ' Make INF (SEMCAPI XML)File describing the package
    Private Sub MakeXML_File()
        ' Writes the install XML that goes into the cabinet. It creates one folder named after the
        ' application and extracts each short-named cabinet entry into that folder under the
        ' source's original file name. It also adds one registry key whose values point at the
        ' installed files. File names are reduced to their name part and escaped with
        ' SecurityElement.Escape, so &, <, > and quotes are safe inside attribute values.
        Dim strSrcSWF As String
        Dim strSrcBMP_Landscape As String
        Dim strSrcBMP_Portrait As String
        Dim strSrcBMP_LargeLandscape As String
        Dim strSrcBMP_LargePortrait As String
        Dim strSrcMMIDLL As String
        ' NumFiles and NumRegVals must match the elements written below, so each optional element
        ' is counted under the same condition that writes it. The base is five files (the movie
        ' and four images) and ten values (Name, DLL, SWF_FILE, four image paths, RequiredVersion,
        ' Options, Locked). Examples: rdoSemcApi with a description gives 5 files and 12 values;
        ' rdoCustom with a DLL and no description gives 6 and 11; rdoNone with no description
        ' stays at 5 and 10.
        Dim iFileCount As Integer = 5
        Dim iValCount As Integer = 10
        ' Written by relative name, so it lands in the temp folder made current by the create
        ' handler.
        Dim XMLStream As StreamWriter = New StreamWriter(m_strXML_Filename, False)

        'Extract the file name from the path (required by XML), escaped for the XML's attributes
        strSrcSWF = System.Security.SecurityElement.Escape(ExtractFilename(SelectSWF_Textbox.Text))
        strSrcBMP_Portrait = System.Security.SecurityElement.Escape(ExtractFilename(SelectPortraitBMP_Textbox.Text))
        strSrcBMP_Landscape = System.Security.SecurityElement.Escape(ExtractFilename(SelectLandscapeBMP_Textbox.Text))
        strSrcBMP_LargePortrait = System.Security.SecurityElement.Escape(ExtractFilename(SelectLargePortraitBMP_Textbox.Text))
        strSrcBMP_LargeLandscape = System.Security.SecurityElement.Escape(ExtractFilename(SelectLargeLandscapeBMP_Textbox.Text))
        strSrcMMIDLL = System.Security.SecurityElement.Escape(ExtractFilename(SelectMMIDLL_Textbox.Text))

        'Start making the XML file
        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Started_creating_XML_file + "  " + m_strXML_Filename)

        'Calculate number of keys and values 
        If rdoSemcApi.Checked Then
            iValCount = iValCount + 1
        ElseIf rdoCustom.Checked And SelectMMIDLL_Textbox.Text <> "" Then
            iFileCount = iFileCount + 1
            iValCount = iValCount + 1
        End If
        If SelectAppDescription_Textbox.Text <> "" Then
            iValCount = iValCount + 1
        End If

        XMLStream.WriteLine("<wap-provisioningdoc>")
        XMLStream.WriteLine("<characteristic type=""Install"">")
        XMLStream.WriteLine("<parm name=""InstallPhase"" value=""install"" />")
        XMLStream.WriteLine("<parm name=""OSVersionMin"" value=""4.0"" />")
        XMLStream.WriteLine("<parm name=""OSVersionMax"" value=""6.99"" />")
        XMLStream.WriteLine("<parm name=""BuildNumberMin"" value=""0"" />")
        XMLStream.WriteLine("<parm name=""BuildNumberMax"" value=""-536870912"" />")
        ' The application name is inserted unescaped here and in the paths below; ValidateString
        ' has already limited it to letters, digits and spaces.
        XMLStream.WriteLine("<parm name=""AppName"" value=""" + SelectAppName_Textbox.Text + """ />")
        XMLStream.WriteLine("<parm name=""NumDirs"" value=""1"" />")
        XMLStream.WriteLine("<parm name=""NumFiles"" value=""" + CStr(iFileCount) + """ />")
        XMLStream.WriteLine("<parm name=""NumRegKeys"" value=""1"" />")
        XMLStream.WriteLine("<parm name=""NumRegVals"" value=""" + CStr(iValCount) + """ />")
        XMLStream.WriteLine("<parm name=""NumShortcuts"" value=""0"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""FileOperation"">")
        ' This folder characteristic and the FileOperation one stay open across all file entries
        ' and are closed after the last image entry.
        XMLStream.WriteLine("<characteristic type=""%CE1%\Panels\" + SelectAppName_Textbox.Text + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""MakeDir"" />")
        XMLStream.WriteLine("<characteristic type=""" + strSrcSWF + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        ' Source names the entry inside the cabinet and must match the DDF line; the enclosing
        ' type gives the file name on install.
        XMLStream.WriteLine("<parm name=""Source"" value=""FLASHP~1.001"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        If rdoCustom.Checked And SelectMMIDLL_Textbox.Text <> "" Then
            XMLStream.WriteLine("<characteristic type=""" + strSrcMMIDLL + """ translation=""install"">")
            XMLStream.WriteLine("<characteristic type=""Extract"">")
            XMLStream.WriteLine("<parm name=""Source"" value=""FLASHP~1.002"" />")
            XMLStream.WriteLine("</characteristic>")
            XMLStream.WriteLine("</characteristic>")
        End If
        XMLStream.WriteLine("<characteristic type=""" + strSrcBMP_Portrait + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""FLASHP~1.003"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strSrcBMP_Landscape + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""FLASHP~1.006"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strSrcBMP_LargePortrait + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""FLASHP~1.004"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strSrcBMP_LargeLandscape + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""FLASHP~1.005"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        ' Closes the application folder, then the FileOperation characteristic opened above.
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""Registry"">")
        XMLStream.WriteLine("<characteristic type=""HKLM\Software\SonyEricsson\PanelManager\Panels\" + SelectAppName_Textbox.Text + """>")
        XMLStream.WriteLine("<parm name=""Name"" value=""" + SelectAppName_Textbox.Text + """ datatype=""string"" />")
        If SelectAppDescription_Textbox.Text <> "" Then
            XMLStream.WriteLine("<parm name=""Desc"" value=""" + System.Security.SecurityElement.Escape(SelectAppDescription_Textbox.Text) + """ datatype=""string"" />")
        End If
        XMLStream.WriteLine("<parm name=""DLL"" value=""%CE1%\Flash Panels\FlashPanel.dll"" datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""SWF_FILE"" value=""%CE1%\Panels\" + SelectAppName_Textbox.Text + "\" + strSrcSWF + """ datatype=""string"" translation=""install"" />")
        ' MMI_DLL points at a fixed DLL for rdoSemcApi and at the installed custom DLL for
        ' rdoCustom with a file; it is omitted for rdoNone. This matches how iValCount was
        ' counted.
        If rdoSemcApi.Checked Then
            XMLStream.WriteLine("<parm name=""MMI_DLL"" value=""%CE1%\Flash Panels\SEMCFlashAPI.dll"" datatype=""string"" translation=""install"" />")
        ElseIf rdoCustom.Checked And SelectMMIDLL_Textbox.Text <> "" Then
            XMLStream.WriteLine("<parm name=""MMI_DLL"" value=""%CE1%\Panels\" + SelectAppName_Textbox.Text + "\" + strSrcMMIDLL + """ datatype=""string"" translation=""install"" />")
        End If
        XMLStream.WriteLine("<parm name=""Landscape"" value=""%CE1%\Panels\" + SelectAppName_Textbox.Text + "\" + strSrcBMP_Landscape + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""Portrait"" value=""%CE1%\Panels\" + SelectAppName_Textbox.Text + "\" + strSrcBMP_Portrait + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""LargeLandscape"" value=""%CE1%\Panels\" + SelectAppName_Textbox.Text + "\" + strSrcBMP_LargeLandscape + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""LargePortrait"" value=""%CE1%\Panels\" + SelectAppName_Textbox.Text + "\" + strSrcBMP_LargePortrait + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""RequiredVersion"" value=""200"" datatype=""integer"" />")
        XMLStream.WriteLine("<parm name=""Options"" value=""0"" datatype=""integer"" />")
        XMLStream.WriteLine("<parm name=""Locked"" value=""0"" datatype=""integer"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</wap-provisioningdoc>")

        ' Closing flushes the XML before makecab packs it.
        XMLStream.Close()

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Finished_creating_XML_file + "  " + m_strXML_Filename)
    End Sub
    ' Shell to MakeCab
    Private Sub ShellToMakeCab()
        ' Runs makecab on the directive file in the current directory. Shell with Wait set to True
        ' blocks until makecab exits, so Result.cab is either present or absent before the copy
        ' that follows. Makecab.exe is found through the normal search path, and success is judged
        ' later by whether Result.cab can be copied.
        Dim strCommand As String

        'Show the command window for MAKECAB.EXE without giving it the focus
        'Shell to MAKECAB.EXE and wait till it finishes 
        strCommand = "makecab.exe" + " /F " + """" + m_strDDF_Filename + """"
        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Started_creating_CAB_file)

        Shell(strCommand, AppWinStyle.NormalNoFocus, True)

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Finished_creating_CAB_file)
    End Sub
    ''' <summary>
    ''' Shows the about box modally, owned by this form.
    ''' </summary>
    Private Sub About_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About_Button.Click
        PackagerApplicationAboutBox.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Environment.Exit ends the process at once with exit code 0, whether the button reads Cancel
    ''' or has been relabelled Exit.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Exit the application

        Environment.Exit(0)
    End Sub
    ''' <summary>
    ''' Sets the status strip text; it is called before and after each build step.
    ''' </summary>
    Private Sub UpdateStatus(ByVal strStatus As String)
        ToolStripStatusLabel1.Text = strStatus
    End Sub
    'Return folder name part of path
    Private Function ExtractPath(ByVal strFullName As String)
        ' Returns everything before the last \, / or :, whichever comes latest, or "" when none of
        ' them appears. Examples: "C:\Docs\a.swf" gives "C:\Docs", "C:\a.swf" gives "C:" and
        ' "a.swf" gives "". Starting from -1 and taking the maximum ensures a separator that is
        ' not found (-1) never wins over one that is.
        Dim iFilenameLoc As Integer
        Dim iNextLoc As Integer

        'First find out the filename location in the full name
        iFilenameLoc = -1
        iNextLoc = -1

        iNextLoc = strFullName.LastIndexOf("\")
        iFilenameLoc = Max(iNextLoc, iFilenameLoc)

        iNextLoc = strFullName.LastIndexOf("/")
        iFilenameLoc = Max(iNextLoc, iFilenameLoc)

        iNextLoc = strFullName.LastIndexOf(":")
        iFilenameLoc = Max(iNextLoc, iFilenameLoc)

        If iFilenameLoc < 0 Then
            ExtractPath = ""
        Else
            'Found a path part. Extract it.
            ExtractPath = strFullName.Substring(0, iFilenameLoc)
        End If
    End Function
    'Return filename part of full path
    Private Function ExtractFilename(ByVal strFullName As String)
        ' Uses the same separator search as ExtractPath and returns what follows the separator, or
        ' the whole string when there is none. Example: "C:\Docs\a.swf" gives "a.swf", while
        ' "C:\Docs\" gives "", which ValidateComponentNames treats as a missing cabinet name.
        Dim iFilenameLoc As Integer
        Dim iNextLoc As Integer
        'First find out the filename location in the full name
        iFilenameLoc = -1
        iNextLoc = -1

        iNextLoc = strFullName.LastIndexOf("\")
        iFilenameLoc = Max(iNextLoc, iFilenameLoc)

        iNextLoc = strFullName.LastIndexOf("/")
        iFilenameLoc = Max(iNextLoc, iFilenameLoc)

        iNextLoc = strFullName.LastIndexOf(":")
        iFilenameLoc = Max(iNextLoc, iFilenameLoc)

        If iFilenameLoc < 0 Then
            ExtractFilename = strFullName
        Else
            'Found a path part. Extract it.
            ExtractFilename = strFullName.Substring(iFilenameLoc + 1)
        End If
    End Function

    ''' <summary>
    ''' The DLL picker is enabled only while the custom option is chosen; the other two options
    ''' disable it. Any text left in the box is then ignored, since the steps that validate, copy,
    ''' list or install the DLL all also test rdoCustom.Checked.
    ''' </summary>
    Private Sub rdoNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNone.CheckedChanged
        SelectMMIDLL_Textbox.Enabled = False
        SelectMMIDLL_Button.Enabled = False
    End Sub

    Private Sub rdoSemcApi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSemcApi.CheckedChanged
        SelectMMIDLL_Textbox.Enabled = False
        SelectMMIDLL_Button.Enabled = False
    End Sub

    Private Sub rdoCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCustom.CheckedChanged
        SelectMMIDLL_Textbox.Enabled = True
        SelectMMIDLL_Button.Enabled = True
    End Sub

    'Select MMI DLL button handler
    Private Sub SelectMMIDLL_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectMMIDLL_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_MMI_DLL_File, My.Resources.PackagerApplicationStrings.Filter_MMI_DLL_File, SelectMMIDLL_Textbox)
    End Sub
    'Removes the temporary files
    Private Sub RemoveTemporaryFiles()
        ' Deletes the generated files by relative name, so it must run while the temp folder is
        ' still current. On Error Resume Next lets each delete fail on its own without stopping
        ' the rest, for example FLASHP~1.002 when no custom DLL was copied.
        On Error Resume Next
        FileIO.FileSystem.DeleteFile(m_strDDF_Filename)
        FileIO.FileSystem.DeleteFile(m_strXML_Filename)
        FileIO.FileSystem.DeleteFile("Inf.tmp")
        FileIO.FileSystem.DeleteFile("Rpt.tmp")
        FileIO.FileSystem.DeleteFile("FLASHP~1.001")
        FileIO.FileSystem.DeleteFile("FLASHP~1.002")
        FileIO.FileSystem.DeleteFile("FLASHP~1.003")
        FileIO.FileSystem.DeleteFile("FLASHP~1.004")
        FileIO.FileSystem.DeleteFile("FLASHP~1.005")
        FileIO.FileSystem.DeleteFile("FLASHP~1.006")
        FileIO.FileSystem.DeleteFile("Result.cab")

        ' Leaves the temp folder before deleting it, so the process's current directory is not
        ' inside the folder being removed. DeleteAllContents also removes anything the deletes
        ' above did not.
        System.IO.Directory.SetCurrentDirectory(m_strCurrentPath)

        FileIO.FileSystem.DeleteDirectory(m_strTempPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
    End Sub
End Class
