''' <summary>
''' Drives a tool's real window for the tests: opens it from its part's folder as the program
''' starts it, answers the modal boxes that a click opens and unpacks the CAB that it wrote.
''' </summary>
Public Module FormDriver
    ''' <summary>
    ''' The part's folder, four levels above tests/bin/Debug/net48, where DefaultComponents lies.
    ''' </summary>
    Public ReadOnly PartFolder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    ''' <summary>
    ''' Creates the main window with the part's folder, or the given one, as the start folder and
    ''' shows it, so Load fills in the defaults.
    ''' </summary>
    Public Function OpenForm(Optional ByVal startFolder As String = Nothing) As PackagerApplicationForm
        Environment.CurrentDirectory = If(startFolder, PartFolder)
        Dim form As New PackagerApplicationForm
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Runs the action, such as a button's PerformClick, and hands each modal window that opens
    ''' meanwhile to the handler, which must close it.
    ''' </summary>
    Public Sub WhileModal(ByVal action As Action, ByVal handler As Action(Of Form))
        Dim handled As New List(Of Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each shown In Application.OpenForms.Cast(Of Form).ToList()
                                           If shown.Modal AndAlso Not handled.Contains(shown) Then
                                               handled.Add(shown)
                                               handler(shown)
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the action, answers every message box with the reply and returns their texts. Mono's
    ''' message box keeps its text in the private field msgbox_text; its caption is Text.
    ''' </summary>
    Public Function Answer(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim messages As New List(Of String)
        WhileModal(action, Sub(box)
                               messages.Add(CStr(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                               box.DialogResult = reply
                           End Sub)
        Return messages
    End Function

    ''' <summary>
    ''' Clicks About, reads the about box's caption, title and version, closes it with OK and
    ''' checks that it closed.
    ''' </summary>
    Public Function ShowAbout(ByVal form As PackagerApplicationForm) As String
        Dim about As PackagerApplicationAboutBox = Nothing
        Dim shown As String = ""
        WhileModal(AddressOf form.About_Button.PerformClick, Sub(box)
                                                                 about = CType(box, PackagerApplicationAboutBox)
                                                                 shown = about.Text + "|" + about.Title_Label.Text + "|" + about.Version_Label.Text
                                                                 about.OK_Button.PerformClick()
                                                             End Sub)
        Assert.False(about.Visible)
        Return shown
    End Function

    ''' <summary>
    ''' Runs the action with a makecab.exe first on PATH that fails and makes no cabinet.
    ''' </summary>
    Public Sub WithFailingMakecab(ByVal action As Action)
        Dim makecab As String = Path.Combine(NewFolder(), "makecab.exe")
        File.WriteAllText(makecab, "#!/bin/sh" + vbLf + "exit 1" + vbLf)
        Process.Start("chmod", "+x """ + makecab + """").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(makecab) + ":" + oldPath)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    Public Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    ''' <summary>
    ''' Unpacks the CAB with gcab into a new folder and returns the folder.
    ''' </summary>
    Public Function Unpack(ByVal cab As String) As String
        Dim folder As String = NewFolder()
        Using gcab As Process = Process.Start(New ProcessStartInfo("gcab", "-x -C """ + folder + """ """ + cab + """") With {.UseShellExecute = False})
            gcab.WaitForExit()
        End Using
        Return folder
    End Function

    Public Function FileNames(ByVal folder As String) As String()
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    Public Function Parm(ByVal xml As XDocument, ByVal name As String) As String
        Return xml...<parm>.Where(Function(p) p.@name = name).Select(Function(p) p.@value).FirstOrDefault()
    End Function

    ''' <summary>
    ''' The characteristic of the given type, such as Registry.
    ''' </summary>
    Public Function Characteristic(ByVal xml As XDocument, ByVal type As String) As XElement
        Return xml...<characteristic>.First(Function(c) c.@type = type)
    End Function

    ''' <summary>
    ''' The cabinet entries that the XML's Extract characteristics name, sorted.
    ''' </summary>
    Public Function ExtractSources(ByVal xml As XDocument) As String()
        Return xml...<characteristic>.Where(Function(c) c.@type = "Extract").Select(Function(c) c.<parm>.@value).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function
End Module
