''' <summary>
''' Tests the Flash panel packager by driving its real window through FormDriver. Each test opens
''' the form, changes some boxes and clicks Create Package while Answer records and closes every
''' message box. Successful runs are checked by unpacking the CAB with gcab and reading _setup.xml
''' through CreatePackage and CheckedXml. Failing runs must show exactly the expected texts and
''' leave no CAB. Outputs go to fresh temp folders, so the overwrite question appears only where a
''' test writes an old CAB first.
''' </summary>
Public Class FlashPanelizerToolTests
    ''' <summary>
    ''' After every successful package, no folder of this name may remain in the temp path.
    ''' </summary>
    Private Shared ReadOnly TempFolder As String = Path.Combine(Path.GetTempPath(), "FLASHPNL.TMP")

    ''' <summary>
    ''' Fills the output box with a new path without .cab, clicks Create Package, answers its
    ''' messages and returns the unpacked CAB's folder.
    ''' </summary>
    Private Shared Function CreatePackage(ByVal form As PackagerApplicationForm) As String
        ' The folder is new, so no CAB exists and the only box is the success notice. The name has
        ' no extension, so the later asserts can check that the tool appends .cab and writes it
        ' back into the box.
        Dim cab As String = Path.Combine(NewFolder(), "Panel")
        form.SelectCAB_Textbox.Text = cab
        ' Comparing with a one-element array checks both the text and that exactly one message box
        ' opened.
        Assert.Equal({Messages.CAB_file_successfully_created}, Answer(AddressOf form.CreatePackage_Button.PerformClick))
        Assert.Equal(cab + ".cab", form.SelectCAB_Textbox.Text)
        Assert.False(Directory.Exists(TempFolder))
        Return Unpack(cab + ".cab")
    End Function

    ''' <summary>
    ''' The counts in the Install characteristic must agree with the files and registry values
    ''' that the XML describes, and every component in the CAB must be extracted.
    ''' </summary>
    Private Shared Function CheckedXml(ByVal folder As String) As XDocument
        Dim xml As XDocument = XDocument.Load(Path.Combine(folder, "_setup.xml"))
        ' FileNames sorts ordinally, as ExtractSources does, so the two arrays compare element by
        ' element; the default Flash package gives five components, FLASHP~1.001 and .003 to .006.
        Dim components As String() = FileNames(folder).Where(Function(f) f <> "_setup.xml").ToArray()
        Assert.Equal(components, ExtractSources(xml))
        ' NumFiles is stored as text, so five components must give "5".
        Assert.Equal(CStr(components.Length), Parm(xml, "NumFiles"))
        ' The descendant axis counts every parm at any depth under Registry, nested
        ' characteristics included.
        Assert.Equal(CStr(Characteristic(xml, "Registry")...<parm>.Count()), Parm(xml, "NumRegVals"))
        Return xml
    End Function

    <Fact>
    Public Sub OpensWithDefaultComponentsAndShowsAbout()
        Using form As PackagerApplicationForm = OpenForm()
            Dim defaults As String = PartFolder + "\DefaultComponents\"
            Assert.Equal(defaults + "Flash.swf", form.SelectSWF_Textbox.Text)
            Assert.Equal(defaults + "Portrait.bmp", form.SelectPortraitBMP_Textbox.Text)
            Assert.Equal(defaults + "Landscape.bmp", form.SelectLandscapeBMP_Textbox.Text)
            Assert.Equal(defaults + "LargePortrait.bmp", form.SelectLargePortraitBMP_Textbox.Text)
            Assert.Equal(defaults + "LargeLandscape.bmp", form.SelectLargeLandscapeBMP_Textbox.Text)
            Assert.True(form.rdoSemcApi.Checked)
            Assert.False(form.SelectMMIDLL_Textbox.Enabled)
            Assert.False(form.SelectMMIDLL_Button.Enabled)

            Assert.Equal("About Flash Panelizer Tool|Flash Panelizer Tool|Version 1.0.0.0", ShowAbout(form))
        End Using
    End Sub

    <Fact>
    Public Sub CreatePackagePacksTheDefaultsForTheSemcFlashApi()
        Using form As PackagerApplicationForm = OpenForm()
            Dim folder As String = CreatePackage(form)
            ' Ordinal order puts _setup.xml last because '_' sorts after capital letters. There is
            ' no .002 because in SEMC mode no DLL is packed; MMI_DLL names a path on the device
            ' instead.
            Assert.Equal({"FLASHP~1.001", "FLASHP~1.003", "FLASHP~1.004", "FLASHP~1.005", "FLASHP~1.006", "_setup.xml"}, FileNames(folder))
            Assert.Equal(File.ReadAllBytes(PartFolder + "/DefaultComponents/Flash.swf"), File.ReadAllBytes(folder + "/FLASHP~1.001"))
            Assert.Equal(File.ReadAllBytes(PartFolder + "/DefaultComponents/Landscape.bmp"), File.ReadAllBytes(folder + "/FLASHP~1.006"))
            Dim xml As XDocument = CheckedXml(folder)
            Assert.Equal("%CE1%\Flash Panels\SEMCFlashAPI.dll", Parm(xml, "MMI_DLL"))
            Assert.Equal("%CE1%\Panels\FlashDemo\Flash.swf", Parm(xml, "SWF_FILE"))
            Assert.Equal("Flash Panel Application", Parm(xml, "Desc"))
        End Using
    End Sub

    <Fact>
    Public Sub CustomModePacksTheDllAndNoneModeNamesNone()
        ' The '&' here and the '&', quotes and brackets in the description test escaping:
        ' XDocument.Load would throw on a raw '&' or '<', so reading the same values back shows
        ' they were escaped.
        Dim dll As String = Path.Combine(NewFolder(), "Keys&Pad.dll")
        File.WriteAllText(dll, "MMI")
        Using form As PackagerApplicationForm = OpenForm()
            form.rdoCustom.Checked = True
            Assert.True(form.SelectMMIDLL_Textbox.Enabled)
            form.SelectMMIDLL_Textbox.Text = dll
            form.SelectAppDescription_Textbox.Text = "Tom & Jerry ""Classic"" <2>"
            Dim folder As String = CreatePackage(form)
            Assert.Contains("FLASHP~1.002", FileNames(folder))
            Assert.Equal("MMI", File.ReadAllText(folder + "/FLASHP~1.002"))
            Dim xml As XDocument = CheckedXml(folder)
            ' A custom DLL is installed under its own file name in the same device folder as the
            ' SWF.
            Assert.Equal("%CE1%\Panels\FlashDemo\Keys&Pad.dll", Parm(xml, "MMI_DLL"))
            Assert.Equal("Tom & Jerry ""Classic"" <2>", Parm(xml, "Desc"))
        End Using
        Using form As PackagerApplicationForm = OpenForm()
            form.rdoNone.Checked = True
            form.SelectMMIDLL_Textbox.Text = dll
            form.SelectAppDescription_Textbox.Text = ""
            Dim folder As String = CreatePackage(form)
            Assert.DoesNotContain("FLASHP~1.002", FileNames(folder))
            Dim xml As XDocument = CheckedXml(folder)
            ' Parm returns Nothing when no parm has the name, so None mode and an empty
            ' description must leave these parms out, not write them empty.
            Assert.Null(Parm(xml, "MMI_DLL"))
            Assert.Null(Parm(xml, "Desc"))
        End Using
    End Sub

    ''' <summary>
    ''' Each bad entry shows its message and stops packaging before anything is written.
    ''' </summary>
    <Theory>
    <InlineData("name", "")>
    <InlineData("name", "My-Panel")>
    <InlineData("swf", "Missing.swf")>
    <InlineData("portrait", "/DefaultComponents/Flash.swf")>
    <InlineData("dll", "")>
    Public Sub BadEntriesStopPackaging(ByVal box As String, ByVal value As String)
        Using form As PackagerApplicationForm = OpenForm()
            Dim cab As String = Path.Combine(NewFolder(), "Panel.cab")
            form.SelectCAB_Textbox.Text = cab
            Dim expected As String
            Select Case box
                Case "name"
                    form.SelectAppName_Textbox.Text = value
                    ' Only the empty name gives the not-specified error; My-Panel is rejected for
                    ' its hyphen.
                    expected = If(value = "", Messages.Error_Application_Name_not_specified, Messages.Error_Internal_folder_name_contains_invalid_characters)
                Case "swf"
                    form.SelectSWF_Textbox.Text = PartFolder + "/" + value
                    expected = Messages.Error_Flash_SWF_file_not_found
                Case "portrait"
                    ' The value starts with '/', so this points the portrait box at the default
                    ' SWF, an existing file with the wrong extension.
                    form.SelectPortraitBMP_Textbox.Text = PartFolder + value
                    expected = Messages.Error_Invalid_Extension
                Case Else
                    form.rdoCustom.Checked = True
                    form.SelectMMIDLL_Textbox.Text = value
                    expected = Messages.Error_MMI_DLL_file_not_specified
            End Select
            ' Each bad entry must produce its own message and nothing more, then leave no CAB and
            ' the button usable again.
            Assert.Equal({expected}, Answer(AddressOf form.CreatePackage_Button.PerformClick))
            Assert.False(File.Exists(cab))
            Assert.True(form.CreatePackage_Button.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Declining keeps the old CAB; agreeing when makecab makes none keeps it too and says so.
    ''' </summary>
    <Fact>
    Public Sub OverwritingAsksAndKeepsTheOldCabWhenNoneIsMade()
        Using form As PackagerApplicationForm = OpenForm()
            Dim cab As String = Path.Combine(NewFolder(), "Panel.cab")
            File.WriteAllText(cab, "old")
            form.SelectCAB_Textbox.Text = cab
            Assert.Equal({Messages.Question_overwrite_CAB}, Answer(AddressOf form.CreatePackage_Button.PerformClick, DialogResult.No))
            Assert.Equal("old", File.ReadAllText(cab))

            ' With makecab failing, answering Yes gives the question and then the not-created
            ' notice, in that order, and the old CAB's content must survive.
            WithFailingMakecab(Sub() Assert.Equal({Messages.Question_overwrite_CAB, Messages.CAB_file_was_not_created}, Answer(AddressOf form.CreatePackage_Button.PerformClick, DialogResult.Yes)))
            Assert.Equal("old", File.ReadAllText(cab))
        End Using
    End Sub
End Class
