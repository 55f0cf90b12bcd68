''' <summary>
''' Tests the Java panel packager through FormDriver. NewPanel builds a panel folder from the
''' default JAR and images beside a JAD written from ValidJad's lines, and Fill types those paths
''' into the form. Each test then clicks or toggles a control while Answer collects the message
''' boxes. Successful runs are checked by unpacking the CAB with gcab and reading _setup.xml;
''' failing runs must show exactly one message and leave no Panel.cab.
''' </summary>
Public Class JavaPanelizerToolTests
    Private Shared ReadOnly Defaults As String = PartFolder + "/DefaultComponents/"
    ''' <summary>
    ''' Read once from the default JAR, so a generated JAD's MIDlet-Jar-Size matches the copied
    ''' JAR's length.
    ''' </summary>
    Private Shared ReadOnly JarSize As Long = New FileInfo(Defaults + "HelloWorld.jar").Length
    Private Shared ReadOnly Images As String() = {"Portrait.png", "Landscape.png", "LargePortrait.png", "LargeLandscape.png"}

    Private Shared Function ValidJad(ByVal name As String) As List(Of String)
        ' The line order is fixed because the tests edit by index: 2 is MIDlet-1, 3 the JAR URL
        ' and 4 the JAR size. MIDlet-1's first field repeats the MIDlet name, which the midlet1
        ' case shows the tool requires.
        Return New List(Of String) From {"MIDlet-Name: " + name, "MIDlet-Version: 1.0", "MIDlet-1: " + name + ", , Main", "MIDlet-Jar-URL: HelloWorld.jar", "MIDlet-Jar-Size: " & JarSize}
    End Function

    ''' <summary>
    ''' A new folder with the default JAR and images beside a JAD of the given lines.
    ''' </summary>
    Private Shared Function NewPanel(ByVal jad As IEnumerable(Of String)) As String
        Dim folder As String = NewFolder()
        For Each name As String In Images.Concat({"HelloWorld.jar"})
            File.Copy(Defaults + name, Path.Combine(folder, name))
        Next
        ' The JAD is always HelloWorld.jad whatever the MIDlet name, and its URL names the copied
        ' HelloWorld.jar.
        File.WriteAllLines(Path.Combine(folder, "HelloWorld.jad"), jad)
        Return folder
    End Function

    ''' <summary>
    ''' Types the panel folder's JAD, JAR, images and output into their boxes, with '/' paths.
    ''' </summary>
    Private Shared Sub Fill(ByVal form As PackagerApplicationForm, ByVal folder As String)
        form.SelectJAD_Textbox.Text = folder + "/HelloWorld.jad"
        form.SelectJAR_Textbox.Text = folder + "/HelloWorld.jar"
        form.SelectPortraitBMP_Textbox.Text = folder + "/Portrait.png"
        form.SelectLandscapeBMP_Textbox.Text = folder + "/Landscape.png"
        form.SelectLargePortraitBMP_Textbox.Text = folder + "/LargePortrait.png"
        form.SelectLargeLandscapeBMP_Textbox.Text = folder + "/LargeLandscape.png"
        form.SelectCAB_Textbox.Text = folder + "/Panel"
    End Sub

    <Fact>
    Public Sub OpensWithTheDefaultJadReadAndShowsAbout()
        Using form As PackagerApplicationForm = OpenForm()
            Assert.Equal(PartFolder + "\DefaultComponents\HelloWorld.jad", form.SelectJAD_Textbox.Text)
            Assert.Equal(PartFolder + "\DefaultComponents\LargeLandscape.png", form.SelectLargeLandscapeBMP_Textbox.Text)
            ' The name is already read from the default JAD's MIDlet-Name by the time the form is
            ' shown.
            Assert.Equal("HelloWorld", form.SelectAppName_Textbox.Text)

            Assert.Equal("About Java Panelizer Tool|Java Panelizer Tool|Version 1.0.0.0", ShowAbout(form))
        End Using
    End Sub

    <Fact>
    Public Sub CreatePackagePacksSetupDllAndTheComponentsUnderTheMidletName()
        ' A name with spaces and '&' is accepted and used unchanged in the install folder, the
        ' registry key, AppName and Name.
        Dim folder As String = NewPanel(ValidJad("Tick & Tock"))
        Using form As PackagerApplicationForm = OpenForm()
            Fill(form, folder)
            form.SelectAppDescription_Textbox.Text = "Say ""hi"" <now>"
            Assert.Equal({Messages.CAB_file_successfully_created}, Answer(AddressOf form.CreatePackage_Button.PerformClick))
            Dim cab As String = Unpack(folder + "/Panel.cab")
            ' Eight cabinet entries plus _setup.xml: setup.dll twice, as .001 and .999, then the
            ' six components JAVAPNL1.002 to .007; ordinal order puts digits first and '_' last.
            Assert.Equal({"000setup.001", "000setup.999", "JAVAPNL1.002", "JAVAPNL1.003", "JAVAPNL1.004", "JAVAPNL1.005", "JAVAPNL1.006", "JAVAPNL1.007", "_setup.xml"}, FileNames(cab))
            Dim setup As Byte() = File.ReadAllBytes(PartFolder + "/setup.dll")
            ' Both copies must equal setup.dll in the start folder, which OpenForm set to the part
            ' folder.
            Assert.Equal(setup, File.ReadAllBytes(cab + "/000setup.001"))
            Assert.Equal(setup, File.ReadAllBytes(cab + "/000setup.999"))
            Assert.Equal(File.ReadAllBytes(folder + "/LargeLandscape.png"), File.ReadAllBytes(cab + "/JAVAPNL1.007"))
            Dim xml As XDocument = XDocument.Load(cab + "/_setup.xml")
            Assert.Equal("%CE1%\Panels\Tick & Tock", Parm(xml, "InstallDir"))
            ' The first child characteristic under Registry is typed with the key path, which must
            ' end in the panel's folder.
            Assert.EndsWith("\Panels\Tick & Tock", Characteristic(xml, "Registry").<characteristic>.@type)
            Assert.Equal("Tick & Tock", Parm(xml, "AppName"))
            Assert.Equal("Tick & Tock", Parm(xml, "Name"))
            Assert.Equal("Say ""hi"" <now>", Parm(xml, "Desc"))
            Dim sources As String() = ExtractSources(xml)
            ' 000setup.999 is in the cabinet but named by no Extract, so NumFiles is 7 while eight
            ' files besides _setup.xml were unpacked; the Flash rule that every component is
            ' extracted does not hold here.
            Assert.Equal({"000setup.001", "JAVAPNL1.002", "JAVAPNL1.003", "JAVAPNL1.004", "JAVAPNL1.005", "JAVAPNL1.006", "JAVAPNL1.007"}, sources)
            Assert.Equal(CStr(sources.Length), Parm(xml, "NumFiles"))
            Assert.Equal(CStr(Characteristic(xml, "Registry")...<parm>.Count()), Parm(xml, "NumRegVals"))
            Assert.False(Directory.Exists(Path.Combine(Path.GetTempPath(), "JAVAPNL.TMP")))
        End Using
    End Sub

    <Fact>
    Public Sub OverwritingWhenMakecabMakesNoCabKeepsTheOldOneAndSaysSo()
        Dim folder As String = NewPanel(ValidJad("Clock"))
        File.WriteAllText(folder + "/Panel.cab", "old")
        Using form As PackagerApplicationForm = OpenForm()
            Fill(form, folder)
            ' Fill points the output at the existing Panel.cab, so the overwrite question comes
            ' first; answering Yes with makecab failing must leave the old content.
            WithFailingMakecab(Sub() Assert.Equal({Messages.Question_overwrite_CAB, Messages.CAB_file_was_not_created}, Answer(AddressOf form.CreatePackage_Button.PerformClick, DialogResult.Yes)))
            Assert.Equal("old", File.ReadAllText(folder + "/Panel.cab"))
        End Using
    End Sub

    <Fact>
    Public Sub ReadingTheJadNamesThePanelAndAutoSelectsItsFiles()
        Dim folder As String = NewPanel(ValidJad("Clock"))
        ' A .png that is not a real image must be passed over by auto-select without a warning.
        File.WriteAllText(folder + "/Notes.png", "not an image")
        Using form As PackagerApplicationForm = OpenForm()
            ' Focus moves into the JAD box and out to the CAB box as a user's would, and only then
            ' is the name checked.
            form.SelectJAD_Textbox.Focus()
            form.SelectJAD_Textbox.Text = folder + "/HelloWorld.jad"
            form.SelectCAB_Textbox.Focus()
            Assert.Equal("Clock", form.SelectAppName_Textbox.Text)

            Assert.Empty(Answer(Sub() form.AutoSelect_Checkbox.Checked = True))
            ' The JAR path comes back joined with '\', while the image boxes keep the JAD folder's
            ' '/' form.
            Assert.Equal(folder + "\HelloWorld.jar", form.SelectJAR_Textbox.Text)
            Assert.Equal(folder + "/Portrait.png", form.SelectPortraitBMP_Textbox.Text)
            Assert.Equal(folder + "/LargeLandscape.png", form.SelectLargeLandscapeBMP_Textbox.Text)
        End Using

        ' A JAR of another size than MIDlet-Jar-Size and two images of the portrait size leave
        ' their boxes empty, and the tool warns.
        Dim jad As List(Of String) = ValidJad("Clock")
        jad(4) = "MIDlet-Jar-Size: 1"
        folder = NewPanel(jad)
        File.Copy(folder + "/Portrait.png", folder + "/Portrait2.png")
        Using form As PackagerApplicationForm = OpenForm()
            form.SelectJAD_Textbox.Text = folder + "/HelloWorld.jad"
            Assert.Equal({Messages.Warning_some_not_found}, Answer(Sub() form.AutoSelect_Checkbox.Checked = True))
            Assert.Equal("", form.SelectJAR_Textbox.Text)
            Assert.Equal("", form.SelectPortraitBMP_Textbox.Text)
            ' Only the ambiguous or mismatched boxes stay empty; the unique landscape image is
            ' still selected.
            Assert.Equal(folder + "/Landscape.png", form.SelectLandscapeBMP_Textbox.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A JAD that the phone would refuse, an image of the wrong size or no setup.dll in the start
    ''' folder shows its message and stops packaging before anything is written.
    ''' </summary>
    <Theory>
    <InlineData("size")>
    <InlineData("midlet1")>
    <InlineData("midlet2")>
    <InlineData("url")>
    <InlineData("image")>
    <InlineData("name")>
    <InlineData("setup")>
    Public Sub BadPanelsStopPackaging(ByVal fault As String)
        Dim jad As List(Of String) = ValidJad("Clock")
        ' Nothing makes OpenForm start in the part folder, where setup.dll lies; only the setup
        ' case swaps in an empty new folder.
        Dim start As String = Nothing
        Dim expected As String
        Select Case fault
            Case "size"
                ' '&' binds looser than '+', so the size is added first: a 1000-byte JAR would be
                ' declared as 1001.
                jad(4) = "MIDlet-Jar-Size: " & JarSize + 1
                expected = Messages.Error_invalid_JAR_size
            Case "midlet1"
                jad(2) = "MIDlet-1: Alarm, , Main"
                expected = Messages.Error_MIDletName_MIDlet1_Different
            Case "midlet2"
                jad.Add("MIDlet-2: Alarm, , Alarm")
                expected = Messages.Error_Multiple_MIDlets
            Case "url"
                jad(3) = "MIDlet-Jar-URL: Clock.jar"
                expected = Messages.Error_Java_JAR_JAD_Different
            Case "name"
                ' A '/' in the MIDlet name cannot become a folder name, unlike the spaces and '&'
                ' accepted elsewhere.
                jad = ValidJad("Games/Clock")
                expected = Messages.Error_Internal_folder_name_contains_invalid_characters
            Case "setup"
                start = NewFolder()
                ' The message is the error text, a space and the full path where setup.dll was
                ' looked for.
                expected = Messages.Error_File_not_found + " " + start + "\setup.dll"
            Case Else
                expected = Messages.Error_PortraitBMP_size_is_incorrect
        End Select
        Dim folder As String = NewPanel(jad)
        Using form As PackagerApplicationForm = OpenForm(start)
            Fill(form, folder)
            ' After Fill, the portrait box gets the large portrait file: a real image, but of the
            ' wrong size.
            If fault = "image" Then form.SelectPortraitBMP_Textbox.Text = folder + "/LargePortrait.png"
            Assert.Equal({expected}, Answer(AddressOf form.CreatePackage_Button.PerformClick))
            Assert.False(File.Exists(folder + "/Panel.cab"))
        End Using
    End Sub
End Class
