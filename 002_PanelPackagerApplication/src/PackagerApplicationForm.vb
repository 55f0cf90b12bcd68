' Packages a Java MIDlet (JAR and JAD), four panel images and setup.dll into a cabinet by writing
' a makecab directive file and a provisioning XML, then running makecab.exe. GetJARByJAD parses
' the JAD into the m_strMIDlet fields, and auto selection, validation and the XML all read those
' fields. AutoSelectByJAD can fill the JAR and image boxes from the JAD's folder by matching file
' size and pixel dimensions. A package run validates the inputs, copies them into a temp folder
' under fixed names and makes that folder the current directory so the DDF, XML, makecab and
' cleanup can use relative names; it then copies Result.cab to the chosen path. The fixed names
' 000setup.001 and JAVAPNL1.002 to JAVAPNL1.007 must stay identical in CopySrcToTemp,
' MakeDDF_File, MakeXML_File and RemoveTemporaryFiles.
Imports System ' Declare this object because we are going to use the reference from system
Imports System.Drawing.Image
Imports Microsoft.VisualBasic.FileIO ' Declare this object because we are going to use the reference from Microsoft.VisualBasic.FileIO
Imports System.IO

Public Class PackagerApplicationForm
    ''' <summary>
    ''' A relative name, written to and read from the temp folder while it is the current directory;
    ''' makecab is pointed at this name in ShellToMakeCab.
    ''' </summary>
    Private Const m_strDDF_Filename As String = "_setup.ddf"
    ''' <summary>
    ''' Must match the literal "_setup.xml" entry that MakeDDF_File writes, which puts this file
    ''' into the cabinet under the same name.
    ''' </summary>
    Private Const m_strXML_Filename As String = "_setup.xml"

    ''' <summary>
    ''' Default inputs, looked for under m_strDefaultComponentPath when the form loads. The
    ''' BMP-named constants hold PNG names, and validation accepts both extensions.
    ''' </summary>
    Private Const m_strDefault_JAR As String = "HelloWorld.jar"
    Private Const m_strDefault_JAD As String = "HelloWorld.jad"
    Private Const m_strDefault_PortraitBMP As String = "Portrait.png"
    Private Const m_strDefault_LandscapeBMP As String = "Landscape.png"
    Private Const m_strDefault_LargePortraitBMP As String = "LargePortrait.png"
    Private Const m_strDefault_LargeLandscapeBMP As String = "LargeLandscape.png"

    ''' <summary>
    ''' Folder created under the user's temp directory for one package run and deleted with all its
    ''' content at the end of that run.
    ''' </summary>
    Private Const m_strTempFolder As String = "JAVAPNL.TMP"

    ''' <summary>
    ''' Exact pixel sizes each panel image must have. AutoSelectByJAD uses them to classify images
    ''' and ValidateComponentNames uses them to reject images. Each large size is twice the small
    ''' one: 120x174 becomes 240x348 and 200x94 becomes 400x188.
    ''' </summary>
    Private Const m_PortraitBMPWidth As Integer = 120
    Private Const m_PortraitBMPHeight As Integer = 174
    Private Const m_LandscapeBMPWidth As Integer = 200
    Private Const m_LandscapeBMPHeight As Integer = 94
    Private Const m_LargePortraitBMPWidth As Integer = 240
    Private Const m_LargePortraitBMPHeight As Integer = 348
    Private Const m_LargeLandscapeBMPWidth As Integer = 400
    Private Const m_LargeLandscapeBMPHeight As Integer = 188

    ''' <summary>
    ''' Read from the process's current directory when the form is constructed, not from the
    ''' executable's location. Field initializers run in declaration order, so the DefaultComponents
    ''' and setup.dll paths below are built from this value.
    ''' </summary>
    Private m_strApplicationPath As String = System.Environment.CurrentDirectory
    Private m_strDefaultComponentPath As String = m_strApplicationPath + "\DefaultComponents"
    ''' <summary>
    ''' Folder the file dialogs open in, updated to the folder of each file picked. It is also the
    ''' directory made current again after a package run.
    ''' </summary>
    Private m_strCurrentPath As String = FileIO.SpecialDirectories.MyDocuments
    Private m_strTempPath As String = FileIO.SpecialDirectories.Temp + "\" + m_strTempFolder
    ''' <summary>
    ''' Copied into the cabinet under the name 000setup.001. Validation refuses to continue if it is
    ''' missing.
    ''' </summary>
    Private m_strSetupDLL_Filename As String = m_strApplicationPath + "\setup.dll"

    ''' <summary>
    ''' Filled by GetJARByJAD, which resets all four before each read of an existing JAD.
    ''' m_lMIDletSize holds MIDlet-Jar-Size, which is compared with the JAR's length in bytes in
    ''' both auto selection and validation.
    ''' </summary>
    Private m_strMIDletName As String = ""
    Private m_strMIDlet1 As String = ""
    Private m_strMIDlet2 As String = ""
    Private m_lMIDletSize As Long = 0

    ''' <summary>
    ''' Fills every input box with its default path, then reads the default JAD so the application
    ''' name box shows its MIDlet-Name. Auto select is not run here, so the default JAR and image
    ''' paths stay as set.
    ''' </summary>
    Private Sub PackagerApplicationForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set default component files
        SelectJAR_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_JAR
        SelectJAD_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_JAD
        SelectPortraitBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_PortraitBMP
        SelectLandscapeBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_LandscapeBMP
        SelectLargePortraitBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_LargePortraitBMP
        SelectLargeLandscapeBMP_Textbox.Text = m_strDefaultComponentPath + "\" + m_strDefault_LargeLandscapeBMP
        GetJARByJAD()
        Exit Sub
    End Sub ' PackagerApplicationForm_Load

    ''' <summary>
    ''' The JAR and image pickers only fill their box; nothing about the chosen file is checked
    ''' until ValidateComponentNames runs.
    ''' </summary>
    Private Sub SelectJAR_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectJAR_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Java_JAR_File, _
                           My.Resources.PackagerApplicationStrings.Filter_Java_JAR_File, _
                           SelectJAR_Textbox)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The JAD follow-up runs even when the dialog is cancelled, so with auto select on, the JAR
    ''' and image boxes are cleared and refilled from whatever JAD path the box holds.
    ''' </summary>
    Private Sub SelectJAD_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectJAD_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Java_JAD_File, _
                           My.Resources.PackagerApplicationStrings.Filter_Java_JAD_File, _
                           SelectJAD_Textbox)
        AutoSelectByJAD()
        ' With auto select off, AutoSelectByJAD returns at once, so this call is what refreshes
        ' the application name from the new JAD.
        GetJARByJAD()
        Exit Sub
    End Sub

    Private Sub SelectPortraitBMP_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectPortraitBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Portrait_BMP_File, _
                           My.Resources.PackagerApplicationStrings.Filter_BMP_File, _
                           SelectPortraitBMP_Textbox)
        Exit Sub
    End Sub

    Private Sub SelectLandscapeBMP_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLandscapeBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Landscape_BMP_File, _
                           My.Resources.PackagerApplicationStrings.Filter_BMP_File, _
                           SelectLandscapeBMP_Textbox)
        Exit Sub
    End Sub

    Private Sub SelectLargePortrait_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLargePortraitBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Large_Portrait_BMP_File, _
                           My.Resources.PackagerApplicationStrings.Filter_BMP_File, _
                           SelectLargePortraitBMP_Textbox)
        Exit Sub
    End Sub

    Private Sub SelectLargeLandscapeBMP_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLargeLandscapeBMP_Button.Click
        SelectNewComponent(My.Resources.PackagerApplicationStrings.Select_Large_Landscape_BMP_File, _
                           My.Resources.PackagerApplicationStrings.Filter_BMP_File, _
                           SelectLargeLandscapeBMP_Textbox)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Shared picker: shows an open dialog with the given title and filter, and writes the chosen
    ''' path into textboxToUpdate only when the file exists.
    ''' </summary>
    Private Sub SelectNewComponent(ByVal strDialogTitle As String, _
                                   ByVal strDialogFilter As String, _
                                   ByVal textboxToUpdate As TextBox)

        Dim fd As OpenFileDialog = New OpenFileDialog()
        fd.Title = strDialogTitle
        fd.InitialDirectory = m_strCurrentPath
        ' With RestoreDirectory off, the dialog can leave the process's current directory in the
        ' folder the user browsed to. Package runs set the current directory explicitly, so they
        ' do not depend on it.
        fd.RestoreDirectory = False
        fd.Filter = strDialogFilter
        fd.FilterIndex = 1

        If fd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' A name typed into the dialog may not exist; that case shows an error and leaves both
            ' the box and m_strCurrentPath unchanged.
            If My.Computer.FileSystem.FileExists(fd.FileName) = False Then
                MsgBox(My.Resources.PackagerApplicationStrings.Error_File_not_found, _
                       MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                       My.Resources.PackagerApplicationStrings.Error_File_not_found)
            Else
                ' The next dialog, of either kind, opens in this folder.
                m_strCurrentPath = ExtractPath(fd.FileName)
                textboxToUpdate.Text = fd.FileName
            End If
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' The output cabinet may not exist yet, so no existence check is made here; overwriting an
    ''' existing file is confirmed later in ValidateComponentNames.
    ''' </summary>
    Private Sub SelectCAB_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectCAB_Button.Click

        Dim fd As SaveFileDialog = New SaveFileDialog()
        fd.Title = My.Resources.PackagerApplicationStrings.Select_Output_CAB_File
        fd.InitialDirectory = m_strCurrentPath
        fd.RestoreDirectory = False
        fd.Filter = My.Resources.PackagerApplicationStrings.Filter_CAB_File
        fd.FilterIndex = 1
        fd.ValidateNames = True

        If fd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            m_strCurrentPath = ExtractPath(fd.FileName)
            SelectCAB_Textbox.Text = fd.FileName
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Gives a bare file name a folder by prefixing My Documents. For a property passed as the
    ''' ByRef argument, VB copies the result back, which is how the validation calls update the
    ''' textboxes. Example: "Hello.jar" becomes the My Documents path + "\Hello.jar", while
    ''' "C:\x\Hello.jar" and "" are left as they are.
    ''' </summary>
    Private Sub AddFullPath(ByRef Text As String)

        If ((ExtractPath(Text) = "") And (Text <> "")) Then
            Text = FileIO.SpecialDirectories.MyDocuments + "\" + Text
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Validated is raised each time focus leaves the JAD box after validation, even if its text
    ''' did not change. With auto select on, the JAR and image boxes are rebuilt every time this
    ''' happens.
    ''' </summary>
    Private Sub SelectJAD_Textbox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectJAD_Textbox.Validated
        AutoSelectByJAD()
        GetJARByJAD()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Copies every input into the temp folder under the fixed names that the DDF and XML refer to.
    ''' Overwrite is true, so files left from an earlier run are replaced. The paths used are
    ''' absolute after validation, so this step does not depend on the current directory.
    ''' </summary>
    Private Sub CopySrcToTemp()
        ' setup.dll becomes 000setup.001; MakeDDF_File adds this one file to the cabinet twice, as
        ' 000setup.001 and 000setup.999.
        FileSystem.CopyFile(m_strSetupDLL_Filename, m_strTempPath + "\000setup.001", True)

        FileSystem.CopyFile(SelectJAR_Textbox.Text, m_strTempPath + "\JAVAPNL1.002", True)
        FileSystem.CopyFile(SelectJAD_Textbox.Text, m_strTempPath + "\JAVAPNL1.003", True)
        FileSystem.CopyFile(SelectPortraitBMP_Textbox.Text, m_strTempPath + "\JAVAPNL1.004", True)
        FileSystem.CopyFile(SelectLandscapeBMP_Textbox.Text, m_strTempPath + "\JAVAPNL1.005", True)
        FileSystem.CopyFile(SelectLargePortraitBMP_Textbox.Text, m_strTempPath + "\JAVAPNL1.006", True)
        FileSystem.CopyFile(SelectLargeLandscapeBMP_Textbox.Text, m_strTempPath + "\JAVAPNL1.007", True)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Copy errors are not raised here. The result tells the caller whether the new cabinet
    ''' reached the CAB path, since an old file of that name may still be there.
    ''' </summary>
    Private Function CopyTempToResult() As Boolean
        On Error Resume Next

        ' Overwrite is true because ValidateComponentNames has already asked before an existing
        ' cabinet may be replaced.
        FileSystem.CopyFile(m_strTempPath + "\Result.cab", SelectCAB_Textbox.Text, True)
        ' Err.Number is still 0 only if the copy raised nothing. If makecab left no Result.cab,
        ' the copy fails and the result is False.
        Return Err.Number = 0
    End Function

    ''' <summary>
    ''' The order matters. Validation also creates the temp folder. The DDF, XML, makecab and
    ''' cleanup all use names relative to the current directory, so the working folder must be the
    ''' temp folder from the switch below until cleanup. The button stays disabled because the whole
    ''' run blocks the UI thread.
    ''' </summary>
    Private Sub CreatePackage_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreatePackage_Button.Click

        Dim bSuccess As Boolean = False

        CreatePackage_Button.Enabled = False

        'Validate input variables, Temp folder
        bSuccess = ValidateComponentNames()

        'If validation fail do nothing
        If bSuccess = True Then
            ' Runs before the directory switch; it uses only absolute paths, and it fills the
            ' folder that the later relative-name steps read.
            CopySrcToTemp()
            Directory.SetCurrentDirectory(m_strTempPath)
            MakeDDF_File()
            MakeXML_File()
            ShellToMakeCab()
            ' Captured before RemoveTemporaryFiles, which deletes Result.cab and the whole temp
            ' folder.
            Dim bCopied As Boolean = CopyTempToResult()
            RemoveTemporaryFiles()
            Directory.SetCurrentDirectory(m_strCurrentPath)
            If bCopied Then
                MsgBox(My.Resources.PackagerApplicationStrings.CAB_file_successfully_created, _
                       MsgBoxStyle.Information + MsgBoxStyle.OkOnly, _
                       My.Resources.PackagerApplicationStrings.SUCCESS)
            Else
                MsgBox(My.Resources.PackagerApplicationStrings.CAB_file_was_not_created, _
                       MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                       My.Resources.PackagerApplicationStrings.FAILED)
            End If
            ' After any completed run, whether it succeeded or not, the cancel button reads Exit;
            ' its handler ends the process in either case.
            Cancel_Button.Text = "Exit"
            Cancel_Button.Focus()
        End If

        ' Re-enabled on every path, including a validation that failed or an overwrite that the
        ' user declined.
        CreatePackage_Button.Enabled = True

        Exit Sub
    End Sub

    ''' <summary>
    ''' Checking the box runs auto select at once; unchecking it makes AutoSelectByJAD return early,
    ''' so the boxes keep their current text.
    ''' </summary>
    Private Sub AutoSelect_Checkbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSelect_Checkbox.CheckedChanged
        AutoSelectByJAD()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Clears the JAR and image boxes, then scans the JAD's folder and refills each box only when
    ''' the match is unambiguous. An image is accepted when it is the single file there with that
    ''' panel's exact size. The JAR is accepted when the file named by MIDlet-Jar-URL exists in the
    ''' JAD's folder and its length equals MIDlet-Jar-Size.
    ''' </summary>
    Private Sub AutoSelectByJAD()
        If (Not AutoSelect_Checkbox.Checked) Then
            Exit Sub
        End If

        Dim bm As System.Drawing.Bitmap
        Dim strFiles() As String = New String() {"*.bmp", "*.png"}
        Dim strJARName As String = ""
        Dim strPortraitBMP As String = ""
        Dim strLandscapeBMP As String = ""
        Dim strLargePortraitBMP As String = ""
        Dim strLargeLandscapeBMP As String = ""
        Dim PortraitBMPCount As Integer = 0
        Dim LandscapeBMPCount As Integer = 0
        Dim LargePortraitBMPCount As Integer = 0
        Dim LargeLandscapeBMPCount As Integer = 0
        Dim AutoSelectCount As Integer = 0
        Dim strBMPName As String
        Dim strJARPath As String

        ' Cleared before the JAD check, so a JAD path that does not exist leaves all five boxes
        ' empty and shows no warning.
        SelectJAR_Textbox.Text = ""
        SelectPortraitBMP_Textbox.Text = ""
        SelectLandscapeBMP_Textbox.Text = ""
        SelectLargePortraitBMP_Textbox.Text = ""
        SelectLargeLandscapeBMP_Textbox.Text = ""

        'Does not make sense there is no JAD
        If Not My.Computer.FileSystem.FileExists(SelectJAD_Textbox.Text) Then
            Exit Sub
        End If

        ' A JAD path without a folder is searched in the current directory.
        strJARPath = ExtractPath(SelectJAD_Textbox.Text)
        If (strJARPath = "") Then
            strJARPath = "."
        End If

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_SearcingBMP)

        ' Only the top level of the JAD's folder is searched, for .bmp and .png files alike.
        For Each strBMPName In My.Computer.FileSystem.GetFiles(strJARPath, FileIO.SearchOption.SearchTopLevelOnly, strFiles)
            ' A .bmp or .png that GDI+ cannot load makes the Bitmap constructor throw; it is
            ' passed over like an image of no panel size.
            Try
                bm = New Bitmap(strBMPName)
            Catch ex As Exception
                Continue For
            End Try

            With bm
                ' The ElseIf chain counts each image for at most one panel; an image matching none
                ' of the four sizes is ignored.
                If (.Width = m_PortraitBMPWidth) And (.Height = m_PortraitBMPHeight) Then
                    strPortraitBMP = strBMPName
                    PortraitBMPCount = PortraitBMPCount + 1
                ElseIf (.Width = m_LandscapeBMPWidth) And (.Height = m_LandscapeBMPHeight) Then
                    strLandscapeBMP = strBMPName
                    LandscapeBMPCount = LandscapeBMPCount + 1
                ElseIf (.Width = m_LargePortraitBMPWidth) And (.Height = m_LargePortraitBMPHeight) Then
                    strLargePortraitBMP = strBMPName
                    LargePortraitBMPCount = LargePortraitBMPCount + 1
                ElseIf (.Width = m_LargeLandscapeBMPWidth) And (.Height = m_LargeLandscapeBMPHeight) Then
                    strLargeLandscapeBMP = strBMPName
                    LargeLandscapeBMPCount = LargeLandscapeBMPCount + 1
                End If
                ' Disposes each bitmap as soon as its size has been read, so the image files are
                ' not held by this loop.
                .Dispose()
            End With
        Next

        ' Only the file name of MIDlet-Jar-URL is used, and it is looked for beside the JAD.
        ' Example: JAD "C:\apps\hello.jad" with URL "lib/Hello.jar" gives "C:\apps\Hello.jar".
        ' This call also refreshes the MIDlet fields and the application name.
        strJARName = strJARPath + "\" + ExtractFilename(GetJARByJAD())

        If My.Computer.FileSystem.FileExists(strJARName) Then
            Dim myFile As System.IO.FileInfo

            myFile = My.Computer.FileSystem.GetFileInfo(strJARName)

            If m_lMIDletSize = myFile.Length Then
                SelectJAR_Textbox.Text = strJARName
                AutoSelectCount = AutoSelectCount + 1
            End If
        End If

        ' A count of 2 or more leaves the box empty, as a count of 0 does; for example, two
        ' 120x174 images give no portrait selection.
        If PortraitBMPCount = 1 Then
            SelectPortraitBMP_Textbox.Text = strPortraitBMP
            AutoSelectCount = AutoSelectCount + 1
        End If

        If LandscapeBMPCount = 1 Then
            SelectLandscapeBMP_Textbox.Text = strLandscapeBMP
            AutoSelectCount = AutoSelectCount + 1
        End If

        If LargePortraitBMPCount = 1 Then
            SelectLargePortraitBMP_Textbox.Text = strLargePortraitBMP
            AutoSelectCount = AutoSelectCount + 1
        End If

        If LargeLandscapeBMPCount = 1 Then
            SelectLargeLandscapeBMP_Textbox.Text = strLargeLandscapeBMP
            AutoSelectCount = AutoSelectCount + 1
        End If

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Ready)

        ' 5 is the JAR plus the four images; any box left empty brings up the warning.
        If (AutoSelectCount <> 5) Then
            MessageBox.Show(My.Resources.PackagerApplicationStrings.Warning_some_not_found, _
                            "Auto select warning", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reads a JAD attribute line of the form "Tag: value". The tag is found case-insensitively and
    ''' only counts when nothing but whitespace comes before it. The match is on a prefix, so the
    ''' tag "MIDlet-1" is also satisfied by a line starting "MIDlet-10". Returns True with the
    ''' trimmed value, or False with strResult set to "".
    ''' </summary>
    Private Function GetValByTag(ByRef str As String, ByRef strTag As String, ByRef strResult As String) As Boolean
        Dim istart As Integer

        istart = str.IndexOf(strTag, System.StringComparison.InvariantCultureIgnoreCase)

        ' Check started from column 0, if not ignore
        If (istart <> -1) Then
            ' Example: "  MIDlet-Name: Hello" passes, while "X-MIDlet-Name: Hello" fails because
            ' "X-" comes before the tag.
            If (str.Substring(0, istart).Trim = "") Then
                istart = str.IndexOf(":", istart, System.StringComparison.InvariantCultureIgnoreCase)
                If (istart <> -1) Then
                    strResult = Trim(str.Substring(istart + 1))
                    Return True
                End If
            End If
        End If

        strResult = ""
        Return False
    End Function

    ''' <summary>
    ''' Reads the JAD in the JAD box line by line and records MIDlet-Name, the first field of
    ''' MIDlet-1 and MIDlet-2, and MIDlet-Jar-Size. It returns the MIDlet-Jar-URL value, or "" when
    ''' the JAD is missing or has no URL line. When a tag appears more than once, the last line
    ''' wins.
    ''' </summary>
    Private Function GetJARByJAD() As String
        Dim strJARPath As String

        ' On a missing JAD, the MIDlet fields are not reset; they keep the values from the last
        ' JAD that was read.
        If My.Computer.FileSystem.FileExists(SelectJAD_Textbox.Text) = False Then
            strJARPath = ""
            SelectAppName_Textbox.Text = ""
            Return strJARPath
        End If

        m_strMIDletName = ""
        m_strMIDlet1 = ""
        m_strMIDlet2 = ""
        m_lMIDletSize = 0

        Dim MyStream As StreamReader
        ' The second argument lets the reader detect the encoding from a byte order mark.
        MyStream = New StreamReader(SelectJAD_Textbox.Text, True)
        Dim pos As Integer
        Dim str As String = ""
        Dim strJAR As String = ""
        Dim strJARSize As String = ""
        Dim strName As String
        Dim strMIDlet1 As String
        Dim strMIDlet2 As String
        Dim strURI As String
        Dim strSize As String

        ' Concern to lowercase in JAD attrib, may no need to test MIDlet-1 and MIDlet-2
        strJARPath = ""
        strURI = "MIDlet-Jar-URL"
        strName = "MIDlet-Name"
        strSize = "MIDlet-Jar-Size"
        strMIDlet1 = "MIDlet-1"
        strMIDlet2 = "MIDlet-2"
        pos = 0

        Do While Not MyStream.EndOfStream
            str = MyStream.ReadLine()
            If GetValByTag(str, strName, strJAR) Then
                m_strMIDletName = strJAR
            End If
            If GetValByTag(str, strMIDlet1, strJAR) Then
                ' Keeps only the part before the first comma. Example: "MIDlet-1: Hello,
                ' /icon.png, HelloMIDlet" gives "Hello", which validation compares with
                ' MIDlet-Name.
                pos = strJAR.IndexOf(",")
                If pos <> -1 Then
                    m_strMIDlet1 = Trim(strJAR.Substring(0, pos))
                Else
                    m_strMIDlet1 = strJAR
                End If
            End If
            If GetValByTag(str, strMIDlet2, strJAR) Then
                pos = strJAR.IndexOf(",")
                If pos <> -1 Then
                    m_strMIDlet2 = Trim(strJAR.Substring(0, pos))
                Else
                    m_strMIDlet2 = strJAR
                End If
            End If
            If GetValByTag(str, strURI, strJAR) Then
                strJARPath = strJAR
            End If
            If GetValByTag(str, strSize, strJARSize) Then
                ' Val reads leading digits, so "10240" and "10240 bytes" both give 10240, and a
                ' value that does not start with a number gives 0.
                m_lMIDletSize = Val(strJARSize)
            End If
        Loop

        MyStream.Close()

        ' Overwrites whatever the user typed as the application name, including during validation,
        ' so the XML's AppName is always the JAD's MIDlet-Name.
        SelectAppName_Textbox.Text = m_strMIDletName

        Return strJARPath

    End Function

    ''' <summary>
    ''' Trims and completes all paths, re-reads the JAD, then checks the inputs in a fixed order and
    ''' stops at the first failure, focusing that box and showing its message. It returns True only
    ''' when every check passes and the cabinet either does not exist or may be overwritten.
    ''' Declining the overwrite returns False without a message.
    ''' </summary>
    Private Function ValidateComponentNames() As Boolean
        Dim bCancel As Boolean = False
        Dim bExit As Boolean = False
        Dim strErrMsg As String = ""
        Dim strJARPath As String
        Dim strCABFileExtension As String

        Dim tb As TextBox = SelectJAR_Textbox

        ' Below lines trim all input value to Components, Name, Description, CAB
        SelectJAR_Textbox.Text = Trim(SelectJAR_Textbox.Text)
        SelectJAD_Textbox.Text = Trim(SelectJAD_Textbox.Text)
        SelectPortraitBMP_Textbox.Text = Trim(SelectPortraitBMP_Textbox.Text)
        SelectLandscapeBMP_Textbox.Text = Trim(SelectLandscapeBMP_Textbox.Text)
        SelectLargePortraitBMP_Textbox.Text = Trim(SelectLargePortraitBMP_Textbox.Text)
        SelectLargeLandscapeBMP_Textbox.Text = Trim(SelectLargeLandscapeBMP_Textbox.Text)
        SelectAppName_Textbox.Text = Trim(SelectAppName_Textbox.Text)
        SelectAppDescription_Textbox.Text = Trim(SelectAppDescription_Textbox.Text)
        SelectCAB_Textbox.Text = Trim(SelectCAB_Textbox.Text)

        ' Complete full path name for each components
        AddFullPath(SelectJAD_Textbox.Text)
        AddFullPath(SelectJAR_Textbox.Text)
        AddFullPath(SelectPortraitBMP_Textbox.Text)
        AddFullPath(SelectLandscapeBMP_Textbox.Text)
        AddFullPath(SelectLargePortraitBMP_Textbox.Text)
        AddFullPath(SelectLargeLandscapeBMP_Textbox.Text)
        AddFullPath(SelectCAB_Textbox.Text)

        ' Refreshes the MIDlet fields and the JAR URL used by the JAD checks below, from the
        ' trimmed and completed JAD path.
        strJARPath = GetJARByJAD()

        ' Adds ".cab" unless the name already ends in .cab in any case, is empty, or ends in a
        ' separator. Example: "C:\out\Hello" becomes "C:\out\Hello.cab", while "C:\out\" stays as
        ' it is and fails the empty-name check below.
        strCABFileExtension = SelectCAB_Textbox.Text.ToUpper
        If ((strCABFileExtension.EndsWith(".CAB") = False) And (strCABFileExtension.EndsWith("/") = False) And (strCABFileExtension.EndsWith("\") = False) And (strCABFileExtension.EndsWith(":") = False) And (strCABFileExtension <> "")) Then
            SelectCAB_Textbox.Text = SelectCAB_Textbox.Text + ".cab"
        End If

        ' Empty boxes are reported first, then missing files, then setup.dll, then wrong
        ' extensions, and JAD content and image sizes come last. The bitmap checks therefore only
        ' open files known to exist with a .bmp or .png name.
        If SelectJAR_Textbox.Text = "" Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Java_JAR_file_not_specified
            tb = SelectJAR_Textbox
        ElseIf SelectJAD_Textbox.Text = "" Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Java_JAD_file_not_specified
            tb = SelectJAD_Textbox
        ElseIf SelectPortraitBMP_Textbox.Text = "" Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Portrait_BMP_file_not_specified
            tb = SelectPortraitBMP_Textbox
        ElseIf SelectLandscapeBMP_Textbox.Text = "" Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Landscape_BMP_file_not_specified
            tb = SelectLandscapeBMP_Textbox
        ElseIf SelectLargePortraitBMP_Textbox.Text = "" Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Large_Portrait_BMP_file_not_specified
            tb = SelectLargePortraitBMP_Textbox
        ElseIf SelectLargeLandscapeBMP_Textbox.Text = "" Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Large_Landscape_BMP_file_not_specified
            tb = SelectLargeLandscapeBMP_Textbox
        ElseIf ExtractFilename(SelectCAB_Textbox.Text) = "" Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Cabinet_file_not_specified
            tb = SelectCAB_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectJAR_Textbox.Text) Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Java_JAR_file_not_found
            tb = SelectJAR_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectJAD_Textbox.Text) Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Java_JAD_file_not_found
            tb = SelectJAD_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectPortraitBMP_Textbox.Text) Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Portrait_BMP_file_not_found
            tb = SelectPortraitBMP_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectLandscapeBMP_Textbox.Text) Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Landscape_BMP_file_not_found
            tb = SelectLandscapeBMP_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectLargePortraitBMP_Textbox.Text) Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Large_Portrait_BMP_file_not_found
            tb = SelectLargePortraitBMP_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(SelectLargeLandscapeBMP_Textbox.Text) Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Large_Landscape_BMP_file_not_found
            tb = SelectLargeLandscapeBMP_Textbox
        ElseIf Not My.Computer.FileSystem.FileExists(m_strSetupDLL_Filename) Then
            ' tb keeps its initial value here, so focus goes to the JAR box.
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_File_not_found + " " + m_strSetupDLL_Filename
        ElseIf Not SelectJAD_Textbox.Text.ToLower.EndsWith(".jad") Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            tb = SelectJAD_Textbox
        ElseIf Not SelectJAR_Textbox.Text.ToLower.EndsWith(".jar") Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            tb = SelectJAR_Textbox
        ElseIf Not SelectPortraitBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectPortraitBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            tb = SelectPortraitBMP_Textbox
        ElseIf Not SelectLandscapeBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectLandscapeBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            tb = SelectLandscapeBMP_Textbox
        ElseIf Not SelectLargePortraitBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectLargePortraitBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            tb = SelectLargePortraitBMP_Textbox
        ElseIf Not SelectLargeLandscapeBMP_Textbox.Text.ToLower.EndsWith(".bmp") And Not SelectLargeLandscapeBMP_Textbox.Text.ToLower.EndsWith(".png") Then
            strErrMsg = My.Resources.PackagerApplicationStrings.Error_Invalid_Extension
            tb = SelectLargeLandscapeBMP_Textbox
        Else
            Dim myFile As System.IO.FileInfo
            myFile = My.Computer.FileSystem.GetFileInfo(SelectJAR_Textbox.Text)

            ' The MIDlet name names the install folder and the registry key, and the URL names the
            ' JAR, so a JAD lacking either is treated as invalid.
            If (m_strMIDletName = "") Or (strJARPath = "") Then
                strErrMsg = My.Resources.PackagerApplicationStrings.Error_Invalid_Java_JAD_file
                tb = SelectJAD_Textbox
            ElseIf ExtractFilename(m_strMIDletName) <> m_strMIDletName Then
                ' The MIDlet name becomes one folder and one registry key, so \, / and : are refused.
                strErrMsg = My.Resources.PackagerApplicationStrings.Error_Internal_folder_name_contains_invalid_characters
                tb = SelectJAD_Textbox
            ElseIf ExtractFilename(strJARPath) <> ExtractFilename(SelectJAR_Textbox.Text) Then
                ' The JAR chosen must have the same file name as the one the JAD's URL points to,
                ' so that the installed JAD refers to the installed JAR.
                strErrMsg = My.Resources.PackagerApplicationStrings.Error_Java_JAR_JAD_Different
                tb = SelectJAR_Textbox
            ElseIf SelectJAR_Textbox.Text.IndexOf("://") > -1 Then
                strErrMsg = My.Resources.PackagerApplicationStrings.Error_remote_JAR_file
                tb = SelectJAR_Textbox
            ElseIf strJARPath.IndexOf(":") > -1 Then
                strErrMsg = My.Resources.PackagerApplicationStrings.Error_Absolute_Path
                tb = SelectJAD_Textbox
            ElseIf m_lMIDletSize = myFile.Length Then
                ' MIDlet-Name must equal the first field of MIDlet-1, for example "Hello" for
                ' both.
                If m_strMIDletName <> m_strMIDlet1 Then
                    strErrMsg = My.Resources.PackagerApplicationStrings.Error_MIDletName_MIDlet1_Different
                    tb = SelectJAD_Textbox
                Else
                    ' Checking if MIDlet-2 has value? It says cannot install
                    If (m_strMIDlet2 <> "") Then
                        strErrMsg = My.Resources.PackagerApplicationStrings.Error_Multiple_MIDlets
                        tb = SelectJAD_Textbox
                    Else
                        Dim bm As System.Drawing.Bitmap
                        Dim bm1 As System.Drawing.Bitmap
                        Dim bm2 As System.Drawing.Bitmap
                        Dim bm3 As System.Drawing.Bitmap

                        ' All four images are loaded before any size is compared, and all four are
                        ' disposed after the checks below, whichever branch is taken.
                        bm = New System.Drawing.Bitmap(SelectPortraitBMP_Textbox.Text)
                        bm1 = New System.Drawing.Bitmap(SelectLandscapeBMP_Textbox.Text)
                        bm2 = New System.Drawing.Bitmap(SelectLargePortraitBMP_Textbox.Text)
                        bm3 = New System.Drawing.Bitmap(SelectLargeLandscapeBMP_Textbox.Text)

                        If (bm.Width <> m_PortraitBMPWidth) Or (bm.Height <> m_PortraitBMPHeight) Then
                            strErrMsg = My.Resources.PackagerApplicationStrings.Error_PortraitBMP_size_is_incorrect
                            tb = SelectPortraitBMP_Textbox
                        ElseIf (bm1.Width <> m_LandscapeBMPWidth) Or (bm1.Height <> m_LandscapeBMPHeight) Then
                            strErrMsg = My.Resources.PackagerApplicationStrings.Error_LandscapeBMP_size_is_incorrect
                            tb = SelectLandscapeBMP_Textbox
                        ElseIf (bm2.Width <> m_LargePortraitBMPWidth) Or (bm2.Height <> m_LargePortraitBMPHeight) Then
                            strErrMsg = My.Resources.PackagerApplicationStrings.Error_LargePortraitBMP_size_is_incorrect
                            tb = SelectLargePortraitBMP_Textbox
                        ElseIf (bm3.Width <> m_LargeLandscapeBMPWidth) Or (bm3.Height <> m_LargeLandscapeBMPHeight) Then
                            strErrMsg = My.Resources.PackagerApplicationStrings.Error_LargeLandscapeBMP_size_is_incorrect
                            tb = SelectLargeLandscapeBMP_Textbox
                        Else
                            ' Creating a folder that already exists does nothing, so leftovers
                            ' from an earlier run do not stop this step.
                            FileSystem.CreateDirectory(m_strTempPath)

                            ' FileSystem.DirectoryExists() seems does not check writable permission
                            If (FileIO.FileSystem.DirectoryExists(m_strTempPath) = False) Then
                                ' Cannot use Chr(10) for new line, so... do not want to waste time
                                strErrMsg = My.Resources.PackagerApplicationStrings.Error_Temp_Folder_Denided_p1

                                strErrMsg += FileIO.SpecialDirectories.Temp

                                strErrMsg += My.Resources.PackagerApplicationStrings.Error_Temp_Folder_Denided_p2
                            End If

                            ' A cabinet path still without a folder is placed under the
                            ' application path.
                            If (ExtractPath(SelectCAB_Textbox.Text) = "") Then
                                SelectCAB_Textbox.Text = m_strApplicationPath + "\" + SelectCAB_Textbox.Text
                            End If

                            If My.Computer.FileSystem.FileExists(SelectCAB_Textbox.Text) Then
                                If MessageBox.Show(My.Resources.PackagerApplicationStrings.Question_overwrite_CAB, _
                                                   "Create Package", _
                                                   MessageBoxButtons.YesNo, _
                                                   MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                    Dim myCABFile As System.IO.FileInfo
                                    myCABFile = My.Computer.FileSystem.GetFileInfo(SelectCAB_Textbox.Text)

                                    ' A nonzero result of the And means the read-only attribute is
                                    ' set.
                                    If (myCABFile.Attributes And FileAttributes.ReadOnly) Then
                                        strErrMsg = My.Resources.PackagerApplicationStrings.Error_Cannot_overwrite_readonly_CAB_file
                                        tb = SelectCAB_Textbox
                                    Else
                                        bExit = True
                                    End If ' myCABFile.Attributes And FileAttributes.ReadOnly
                                Else
                                    ' bCancel suppresses the error message: the user chose to
                                    ' stop, and nothing is wrong with the inputs.
                                    bCancel = True
                                End If ' MessageBox
                            Else
                                bExit = True
                            End If ' SelectCAB_Textbox.Text
                        End If

                        bm.Dispose()
                        bm1.Dispose()
                        bm2.Dispose()
                        bm3.Dispose()
                    End If ' m_strMIDlet2
                End If ' m_strMIDletName
            Else
                ' Have to check m_strMIDLEt-Jar-Size != File Size
                strErrMsg = My.Resources.PackagerApplicationStrings.Error_invalid_JAR_size
                tb = SelectJAR_Textbox
            End If
        End If

        ' Reached with an error only when a check failed; strErrMsg and tb then come from that
        ' check.
        If Not (bExit) And Not (bCancel) Then
            tb.Focus()

            MsgBox(strErrMsg, MsgBoxStyle.Exclamation, "Can't create package")
        End If

        Return bExit
    End Function

    Private Function ValidateString(ByVal str As String) As Boolean
        Dim bValid As Boolean = True
        Dim chararray As Char() = str.ToCharArray()

        ' Letters A to Z and a to z, digits and space take the Continue For branches.
        For i As Integer = 0 To chararray.Length - 1
            If ((chararray(i) >= "A"c) And (chararray(i) <= "Z"c)) Then
                Continue For
            ElseIf ((chararray(i) >= "a"c) And (chararray(i) <= "z"c)) Then
                Continue For
            ElseIf ((chararray(i) >= "0"c) And (chararray(i) <= "9"c)) Then
                Continue For
            ElseIf (chararray(i) = " "c) Then
                Continue For
            Else
                ' chararray is not acceptable!
            End If

            If Not (bValid) Then
                Exit For
            End If
        Next

        Return bValid
    End Function

    ''' <summary>
    ''' Writes the makecab directive file into the current directory, which is the temp folder at
    ''' this point. The directives make one compressed cabinet named Result.cab with no size or
    ''' count limits set, plus Inf.tmp and Rpt.tmp side files, which RemoveTemporaryFiles deletes.
    ''' </summary>
    Private Sub MakeDDF_File()
        Dim DDFStream As StreamWriter = New StreamWriter(m_strDDF_Filename, False)

        'No need to generate [Source Files], just make file list as below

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
        ' An empty disk directory makes makecab write Result.cab into the current directory, where
        ' CopyTempToResult expects it.
        DDFStream.WriteLine(".Set DiskDirectory1=""""")
        DDFStream.WriteLine(".Set DiskLabel1=Setup")
        DDFStream.WriteLine(".Set InfFileName=""Inf.tmp""")
        DDFStream.WriteLine(".Set RptFileName=""Rpt.tmp""")
        DDFStream.WriteLine(".Set CabinetName1=""Result.cab""")

        ' Each file line gives a source name in quotes and then the name stored in the cabinet.
        ' These names are the ones MakeXML_File's Extract Source values refer to.
        DDFStream.WriteLine("""_setup.xml"" _setup.xml")
        DDFStream.WriteLine("""000setup.001"" 000setup.001")
        ' The same setup.dll copy is stored a second time under the name 000setup.999.
        DDFStream.WriteLine("""000setup.001"" 000setup.999")

        DDFStream.WriteLine("""JAVAPNL1.002"" JAVAPNL1.002")
        DDFStream.WriteLine("""JAVAPNL1.003"" JAVAPNL1.003")
        DDFStream.WriteLine("""JAVAPNL1.004"" JAVAPNL1.004")
        DDFStream.WriteLine("""JAVAPNL1.005"" JAVAPNL1.005")
        DDFStream.WriteLine("""JAVAPNL1.006"" JAVAPNL1.006")
        DDFStream.WriteLine("""JAVAPNL1.007"" JAVAPNL1.007")

        DDFStream.Close()

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Finished_creating_DDF_file + "  " + m_strDDF_Filename)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes the provisioning XML that is packed into the cabinet as _setup.xml. It declares the
    ''' install folder Panels\&lt;MIDlet name&gt;, extracts the seven files into it, and writes one
    ''' registry key, named after the MIDlet, that points at the images. The counts in the Install
    ''' section must match the entries written further down.
    ''' </summary>
    Private Sub MakeXML_File()
        ' Seven FileOperation entries follow: setup.dll plus the JAR, the JAD and the four images.
        Dim iFilesNum As Integer = 7 ' Setup.dll + 6 component files
        ' Twelve registry values are always written: the default value, Name, DLL, the four image
        ' paths, RequiredVersion, Options, Flags, Locked and Reset. Desc makes it 13 when a
        ' description is given.
        Dim iValuesNum As Integer = 12 ' from 2,3,4 + Desc, Dll, Land, Port, LargeLand, LargePort, Ver


        Dim XMLStream As StreamWriter = New StreamWriter(m_strXML_Filename, False)

        ' Get short filename for each components, and the MIDlet name, escaped for the XML's attributes
        Dim strJAR_Filename As String = System.Security.SecurityElement.Escape(ExtractFilename(SelectJAR_Textbox.Text))
        Dim strJAD_Filename As String = System.Security.SecurityElement.Escape(ExtractFilename(SelectJAD_Textbox.Text))
        Dim strPortraitBMP_Filename As String = System.Security.SecurityElement.Escape(ExtractFilename(SelectPortraitBMP_Textbox.Text))
        Dim strLandscapeBMP_Filename As String = System.Security.SecurityElement.Escape(ExtractFilename(SelectLandscapeBMP_Textbox.Text))
        Dim strLargePortraitBMP_Filename As String = System.Security.SecurityElement.Escape(ExtractFilename(SelectLargePortraitBMP_Textbox.Text))
        Dim strLargeLandscapeBMP_Filename As String = System.Security.SecurityElement.Escape(ExtractFilename(SelectLargeLandscapeBMP_Textbox.Text))
        ' SecurityElement.Escape turns &, <, >, " and ' into entities, so a MIDlet name of A&B is
        ' written as A&amp;B in every attribute below.
        Dim strMIDletName As String = System.Security.SecurityElement.Escape(m_strMIDletName)

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Started_creating_XML_file + "  " + m_strXML_Filename)

        If SelectAppDescription_Textbox.Text <> "" Then iValuesNum = iValuesNum + 1

        XMLStream.WriteLine("<wap-provisioningdoc>")
        ' Panel Manager requires specific option with default value must be true
        XMLStream.WriteLine("<characteristic type=""Install"">")
        XMLStream.WriteLine("<parm name=""InstallPhase"" value=""install"" />")
        ' Only setup.dll, extracted from 000setup.001, is the install's setup DLL.
        XMLStream.WriteLine("<parm name=""SetupDLL"" value=""1"" />")
        XMLStream.WriteLine("<parm name=""OSVersionMin"" value=""5.0"" />")
        XMLStream.WriteLine("<parm name=""OSVersionMax"" value=""6.99"" />")
        XMLStream.WriteLine("<parm name=""AppName"" value=""" + System.Security.SecurityElement.Escape(SelectAppName_Textbox.Text) + """ />")
        ' The same escaped MIDlet name is used for this folder, the registry key and the image
        ' paths, so all three agree.
        XMLStream.WriteLine("<parm name=""InstallDir"" value=""%CE1%\Panels\" + strMIDletName + """ translation=""install"" />")
        XMLStream.WriteLine("<parm name=""NumDirs"" value=""1"" />")
        ' Values written through & as numbers, for example NumFiles "7" and NumRegVals "12" or
        ' "13".
        XMLStream.WriteLine("<parm name=""NumFiles"" value=""" & iFilesNum & """ />")
        XMLStream.WriteLine("<parm name=""NumRegKeys"" value=""1"" />")
        XMLStream.WriteLine("<parm name=""NumRegVals"" value=""" & iValuesNum & """ />")
        XMLStream.WriteLine("<parm name=""NumShortcuts"" value=""0"" />")

        XMLStream.WriteLine("</characteristic>")
        ' Make this XML can easy to modify, so hardcoded at some places
        XMLStream.WriteLine("<characteristic type=""FileOperation"">")
        ' Every file goes into %InstallDir%, the folder declared in the Install section; the %CE1%
        ' and %CE2% macros are left for the device installer to expand.
        XMLStream.WriteLine("<characteristic type=""%InstallDir%"" translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""MakeDir"" />")
        XMLStream.WriteLine("<characteristic type=""setup.dll"" translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""000setup.001"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        ' Each entry installs under the user's original file name, taken from the stored name
        ' given as its Source.
        XMLStream.WriteLine("<characteristic type=""" + strJAR_Filename + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""JAVAPNL1.002"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strJAD_Filename + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""JAVAPNL1.003"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strPortraitBMP_Filename + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""JAVAPNL1.004"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strLandscapeBMP_Filename + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""JAVAPNL1.005"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strLargePortraitBMP_Filename + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""JAVAPNL1.006"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("<characteristic type=""" + strLargeLandscapeBMP_Filename + """ translation=""install"">")
        XMLStream.WriteLine("<characteristic type=""Extract"">")
        XMLStream.WriteLine("<parm name=""Source"" value=""JAVAPNL1.007"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")

        XMLStream.WriteLine("<characteristic type=""Registry"">")

        XMLStream.WriteLine("<characteristic type=""HKLM\Software\BraneNia\PanelManager\Panels\" + strMIDletName + """>")
        ' An empty name sets the key's default value.
        XMLStream.WriteLine("<parm name="""" value=""0"" datatype=""integer"" />")
        XMLStream.WriteLine("<parm name=""Name"" value=""" + strMIDletName + """ datatype=""string"" />")
        If SelectAppDescription_Textbox.Text <> "" Then
            XMLStream.WriteLine("<parm name=""Desc"" value=""" + System.Security.SecurityElement.Escape(SelectAppDescription_Textbox.Text) + """ datatype=""string"" />")
        End If
        XMLStream.WriteLine("<parm name=""DLL"" value=""%CE2%\JavaPanel.dll"" datatype=""string"" translation=""install"" />")
        ' Image paths point into the install folder, using the same file names the FileOperation
        ' section installs them under.
        XMLStream.WriteLine("<parm name=""Landscape"" value=""%CE1%\Panels\" + strMIDletName + "\" + strLandscapeBMP_Filename + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""Portrait"" value=""%CE1%\Panels\" + strMIDletName + "\" + strPortraitBMP_Filename + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""LargeLandscape"" value=""%CE1%\Panels\" + strMIDletName + "\" + strLargeLandscapeBMP_Filename + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""LargePortrait"" value=""%CE1%\Panels\" + strMIDletName + "\" + strLargePortraitBMP_Filename + """ datatype=""string"" translation=""install"" />")
        XMLStream.WriteLine("<parm name=""RequiredVersion"" value=""200"" datatype=""integer"" />")
        XMLStream.WriteLine("<parm name=""Options"" value=""1"" datatype=""integer"" />")
        XMLStream.WriteLine("<parm name=""Flags"" value=""0"" datatype=""integer"" />")
        XMLStream.WriteLine("<parm name=""Locked"" value=""0"" datatype=""integer"" />")
        XMLStream.WriteLine("<parm name=""Reset"" value=""0"" datatype=""integer"" />")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</characteristic>")
        XMLStream.WriteLine("</wap-provisioningdoc>")

        XMLStream.Close()

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Finished_creating_XML_file + "  " + m_strXML_Filename)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs makecab on the DDF in the current directory and waits for it to exit before returning.
    ''' With no timeout given, the wait has no limit, and the UI thread is held until makecab ends.
    ''' </summary>
    Private Sub ShellToMakeCab()
        Dim MakeCabCommand As String

        ' Produces: makecab.exe /F "_setup.ddf". makecab.exe is found through the normal program
        ' search path.
        MakeCabCommand = "makecab.exe " & "/F " & ControlChars.Quote & m_strDDF_Filename & ControlChars.Quote

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Started_creating_CAB_file)

        ' makecab.exe /F "_setup.ddf"
        ' Below is syntax to MakeCab
        Shell(MakeCabCommand, AppWinStyle.NormalNoFocus, True)

        UpdateStatus(My.Resources.PackagerApplicationStrings.Status_Finished_creating_CAB_file)

        Exit Sub
    End Sub

    Private Sub About_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About_Button.Click

        PackagerApplicationAboutBox.ShowDialog(Me)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Ends the whole process with exit code 0 instead of closing the form.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Environment.Exit(0)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Refresh repaints the status strip at once. During a package run the UI thread does not
    ''' return to the message loop, so without it the new text would not show.
    ''' </summary>
    Private Sub UpdateStatus(ByVal strStatus As String)

        ToolStripStatusLabel1.Text = strStatus
        StatusStrip1.Refresh()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns the text before the last \, / or :, or "" when none of them is present. Examples:
    ''' "C:\a\b.jar" gives "C:\a", "C:\b.jar" gives "C:" and "b.jar" gives "".
    ''' </summary>
    Private Function ExtractPath(ByVal strFullName As String)
        'Extract path without filename from full name
        Dim p1 As Integer = -1
        Dim p As Integer = -1

        p1 = strFullName.LastIndexOf("\")
        p = Math.Max(p1, p)

        p1 = strFullName.LastIndexOf("/")
        p = Math.Max(p1, p)

        ' The colon counts as a separator, so a drive-relative name such as "C:b.jar" splits into
        ' "C" and "b.jar".
        p1 = strFullName.LastIndexOf(":")
        p = Math.Max(p1, p)

        If p < 0 Then
            Return ""
        End If
        Return strFullName.Substring(0, p)
    End Function

    ''' <summary>
    ''' Returns the text after the last \, / or :, or the whole string when none of them is present.
    ''' Examples: "C:\a\b.jar" and "lib/b.jar" both give "b.jar", and "C:\a\" gives "".
    ''' </summary>
    Private Function ExtractFilename(ByVal strFullName As String)
        'Extract short filename from full name
        Dim p1 As Integer = -1
        Dim p As Integer = -1

        p1 = strFullName.LastIndexOf("\")
        p = Math.Max(p1, p)

        p1 = strFullName.LastIndexOf("/")
        p = Math.Max(p1, p)

        p1 = strFullName.LastIndexOf(":")
        p = Math.Max(p1, p)

        If p < 0 Then
            Return strFullName
        End If
        Return strFullName.Substring(p + 1)
    End Function

    ''' <summary>
    ''' Deletes the files by relative name, so it must run while the temp folder is still current.
    ''' It then switches back to m_strCurrentPath before deleting the folder, because Windows does
    ''' not delete a directory that is a process's current directory.
    ''' </summary>
    Private Sub RemoveTemporaryFiles()
        ' Resume Next lets a missing file, such as Result.cab after a failed makecab, skip that
        ' line without stopping the remaining deletions or the folder removal.
        On Error Resume Next

        ' Remove temp files in current path
        FileIO.FileSystem.DeleteFile(m_strDDF_Filename)
        FileIO.FileSystem.DeleteFile(m_strXML_Filename)
        FileIO.FileSystem.DeleteFile("Inf.tmp")
        FileIO.FileSystem.DeleteFile("Rpt.tmp")
        FileIO.FileSystem.DeleteFile("000setup.001") ' The SETUP.DLL file
        FileIO.FileSystem.DeleteFile("JAVAPNL1.002") ' The JAR file
        FileIO.FileSystem.DeleteFile("JAVAPNL1.003") ' The JAD file
        FileIO.FileSystem.DeleteFile("JAVAPNL1.004") ' The portrait BMP file
        FileIO.FileSystem.DeleteFile("JAVAPNL1.005") ' The landscape BMP file
        FileIO.FileSystem.DeleteFile("JAVAPNL1.006") ' The Large portrait BMP file
        FileIO.FileSystem.DeleteFile("JAVAPNL1.007") ' The Large landscape BMP file

        ' Removed here after CopyTempToResult has already taken its copy; the folder delete below
        ' would remove it too, along with any other leftovers.
        FileIO.FileSystem.DeleteFile("Result.cab")

        ' Switch to real current path
        Directory.SetCurrentDirectory(m_strCurrentPath)

        ' Remove temp folder
        FileSystem.DeleteDirectory(m_strTempPath, FileIO.DeleteDirectoryOption.DeleteAllContents)

        Exit Sub

    End Sub

End Class
