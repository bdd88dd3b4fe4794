<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives frmMain as the program does: shown, its controls set and its buttons clicked. A
''' stand-in client is a copy of this test assembly, file version 4.7.2009.0, with the server
''' strings appended. Every folder a test makes is removed afterwards, since a leftover .bak would
''' make the simple Patch open its overwrite prompt.
''' </summary>
Public Class frmMainTests
    Implements IDisposable

    Const Servers As String = "messenger.hotmail.com" & vbNullChar & "https://nexus.passport.com/rdr/pprdr.asp" & vbNullChar & "PassportURLs" & vbNullChar & "http://config.messenger.msn.com/Config/MsgrConfig.asmx"
    ''' <summary>
    ''' The default preset, whose four parts have exactly the lengths of their Servers counterparts
    ''' (21, 40, 12, 54). The simple patch therefore swaps it in byte for byte, and the file keeps
    ''' its size with no padding.
    ''' </summary>
    Const Escargot As String = "m1.msgr-relay.example" & vbNullChar & "https://m1.msgr-relay.example/nexus-mock" & vbNullChar & "Passporturls" & vbNullChar & "https://msgr-relay.example/etc/MsgrConfig?padding=qqqq"
    ''' <summary>
    ''' Read afresh for each test, since xUnit builds a new instance per test; Append copies it, so
    ''' this array is never changed.
    ''' </summary>
    ReadOnly program As Byte() = File.ReadAllBytes(GetType(frmMainTests).Assembly.Location)
    ''' <summary>
    ''' A random folder name. It does not exist until Place creates it and records it for deletion.
    ''' </summary>
    ReadOnly temp As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ReadOnly made As New HashSet(Of String)
    ReadOnly form As New frmMain

    Public Sub New()
        ' PerformClick does nothing unless the button can be selected, which needs a visible form.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        For Each folder In made
            Directory.Delete(folder, True)
        Next
        ' The tests place clients under /Program Files at the file-system root. That folder is
        ' deleted only if empty, so entries the tests did not make stay.
        If Directory.Exists("/Program Files") AndAlso Directory.GetFileSystemEntries("/Program Files").Length = 0 Then Directory.Delete("/Program Files")
    End Sub

    Private Function Append(head As Byte(), text As String) As Byte()
        ' ASCII gives one byte per character, so each vbNullChar becomes a single zero byte and
        ' the lengths above carry over to the file.
        Return head.Concat(System.Text.Encoding.ASCII.GetBytes(text)).ToArray()
    End Function

    Private Function Place(folder As String, name As String, head As Byte(), text As String) As String
        Directory.CreateDirectory(folder)
        ' Registered before writing, so Dispose removes the folder even if the write fails.
        made.Add(folder)
        Dim target = Path.Combine(folder, name)
        File.WriteAllBytes(target, Append(head, text))
        Return target
    End Function

    Private Sub SetField(name As String, value As Object)
        ' Reflection reaches private instance fields. An unknown name makes GetField return
        ' Nothing and SetValue then fails.
        GetType(frmMain).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, value)
    End Sub

    Private Function IsSupported(version As String) As Boolean
        ' Invoke returns Object, which is converted to Boolean on return.
        Return GetType(frmMain).GetMethod("isSupported", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {version})
    End Function

    Private Sub DoubleClickLabel()
        ' OnDoubleClick is protected, so it is invoked by reflection to raise lblHide's
        ' DoubleClick as a user's double-click would; each call toggles the developer view.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.lblHide, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Closes the next modal dialog the form opens, as Cancel does.
    ''' </summary>
    Private Sub CancelNextDialog()
        ' A modal dialog runs its own message loop, so this timer still ticks while the form's
        ' click handler is blocked in the dialog.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Closes every open form except the main one. The timer stops
                                   ' only once one is found and keeps polling every 200 ms until
                                   ' then.
                                   For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(open) open IsNot form).ToArray()
                                       timer.Stop()
                                       dialog.Close()
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Function Fields() As String()
        Return {form.txtMSNP.Text, form.txtNexus.Text, form.txtPassport.Text, form.txtMsgrConfig.Text}
    End Function

    <Fact>
    Public Sub StartsInTheSimpleView()
        Assert.Equal(New Drawing.Size(595, 320), form.ClientSize)
        Assert.True(form.cmdExit.Enabled And form.cmdPatch.Enabled And form.lblHide.Enabled)
        For Each control As Control In {form.cmdAnyPatch, form.cmdBrowseStandard, form.cmdBrowseArbitrary, form.rdoCustom, form.rdoAutopatchStandard, form.chkPatchAllStandard, form.txtFind}
            Assert.False(control.Enabled, control.Name)
        Next
    End Sub

    <Fact>
    Public Sub SimplePatchBacksUpAndWritesTheDefaultPresetIntoAClientTheScanFinds()
        ' Any major version above 5 passes every client version, as the last test shows for 6.
        SetField("verWindowsMaj", "10")
        Dim client = Place("/Program Files/MSN Messenger", "msnmsgr.exe", program, Servers)
        form.cmdPatch.PerformClick()
        Assert.Contains("Found version 4.7.2009.0", form.txtOutput.Text)
        Assert.Equal(Append(program, Servers), File.ReadAllBytes(client & ".bak"))
        Assert.Equal(Append(program, Escargot), File.ReadAllBytes(client))
    End Sub

    <Fact>
    Public Sub DeveloperModeOpensTheTabsAndClosesOnTheDefaultPreset()
        DoubleClickLabel()
        ' 627 is the developer view's height; 320 is the simple view's, also checked in the first
        ' test.
        Assert.Equal(627, form.ClientSize.Height)
        Assert.False(form.cmdPatch.Enabled)
        form.rdoCustom.Checked = True
        DoubleClickLabel()
        Assert.Equal(320, form.ClientSize.Height)
        Assert.True(form.cmdPatch.Enabled)
        Assert.Equal(Escargot.Split(vbNullChar), Fields())
    End Sub

    <Fact>
    Public Sub PresetsFillTheFieldsAndCustomFieldsAreCutAtTheirLength()
        DoubleClickLabel()
        form.rdoLocalhost.Checked = True
        Assert.Equal({"localhost", "https://localhost/nexus-mock", "Passporturls", "https://localhost/etc/MsgrConfig?padding=qqqq"}, Fields())
        Assert.False(form.txtMSNP.Enabled)
        form.rdoCustom.Checked = True
        Assert.Equal({"", "", "", ""}, Fields())
        For Each field In {form.txtMSNP, form.txtNexus, form.txtPassport, form.txtMsgrConfig}
            Assert.True(field.Enabled)
            field.Text = New String("x"c, 60)
        Next
        ' Sixty characters are cut to each box's limit, which equals the length of the matching
        ' server string, so a custom entry can never outgrow the space it replaces.
        Assert.Equal({21, 40, 12, 54}, Fields().Select(Function(text) text.Length))
    End Sub

    <Fact>
    Public Sub StandardPatchBacksUpAndZeroPadsEverySelectedFile()
        DoubleClickLabel()
        form.rdoLocalhost.Checked = True
        CancelNextDialog()
        form.rdoPatchFileStandard.Checked = True
        form.cmdPatchStandard.PerformClick()
        Assert.True(form.cmdExit.Enabled)
        Dim files = {Place(temp, "client.exe", program, Servers), Place(temp, "notes.txt", {}, Servers)}
        SetField("filenameArrayStandard", files)
        form.txtFilesStandard.Text = String.Join(vbCrLf, files)
        form.rdoPatchFileStandard.Checked = True
        form.cmdPatchStandard.PerformClick()
        ' Each part is padded with zeros to its field length, plus one separator. For example,
        ' "localhost" is 9 of 21 bytes, so it takes 12 zeros plus the separator, making 13. The
        ' last URL, 45 of 54 bytes, takes 9 and has no separator.
        Dim localhost = "localhost" & New String(vbNullChar, 13) & "https://localhost/nexus-mock" & New String(vbNullChar, 13) & "Passporturls" & vbNullChar & "https://localhost/etc/MsgrConfig?padding=qqqq" & New String(vbNullChar, 9)
        Assert.Equal(Append(program, localhost), File.ReadAllBytes(files(0)))
        Assert.Equal(Append({}, localhost), File.ReadAllBytes(files(1)))
        Assert.Equal(Append({}, Servers), File.ReadAllBytes(files(1) & ".bak"))
        Assert.Contains("6C6F63616C686F7374000000000000", form.txtOutput.Text)
    End Sub

    <Fact>
    Public Sub ArbitraryPatchReplacesEveryMatchWithReplaceCutAtTheFindLength()
        DoubleClickLabel()
        form.tabFrame.SelectedTab = form.tabArbitrary
        ' The find term appears twice, so the test shows that every match is replaced, not only
        ' the first.
        Dim client = Place(temp, "client.exe", {}, "PassportURLs-PassportURLs")
        form.rdoPatchFileArbitrary.Checked = True
        form.txtFind.Text = "PassportURLs"
        form.cmdAnyPatch.PerformClick()
        Assert.True(form.cmdExit.Enabled)
        SetField("filenameArrayArbitrary", {client})
        form.txtReplace.Text = "ServerListsOfThisMachine"
        ' The replacement is limited to 12 characters, the length of the find term, so the file
        ' keeps its size.
        Assert.Equal("ServerListsO", form.txtReplace.Text)
        form.cmdAnyPatch.PerformClick()
        Assert.Equal(Append({}, "ServerListsO-ServerListsO"), File.ReadAllBytes(client))
    End Sub

    <Fact>
    Public Sub ArbitraryPatchRefusesAFindUnderTwoCharacters()
        DoubleClickLabel()
        form.tabFrame.SelectedTab = form.tabArbitrary
        Dim client = Place(temp, "client.exe", {}, Servers)
        SetField("filenameArrayArbitrary", {client})
        form.rdoPatchFileArbitrary.Checked = True
        form.txtFind.Text = "a"
        form.cmdAnyPatch.PerformClick()
        Assert.Contains("Search term too short, please check find/replace fields are correct.", form.txtOutput.Text)
        Assert.False(File.Exists(client & ".bak"))
        Assert.Equal(Append({}, Servers), File.ReadAllBytes(client))
        ' The simple Patch stays disabled while the developer view is open.
        Assert.False(form.cmdPatch.Enabled)
    End Sub

    <Fact>
    Public Sub VersionCheckOnWindowsFiveRejectsLaterClientsUnlessUnsupportedArePatched()
        SetField("verWindowsMaj", "5")
        ' On Windows major version 5, versions above 4.7.2008 are refused; the test client,
        ' 4.7.2009, is one of them.
        Assert.Equal({False, False, True, True}, {"5.0.0543", "4.7.2009", "4.7.2008", "4.6.0082"}.Select(AddressOf IsSupported))
        DoubleClickLabel()
        Dim client = Place("/Program Files/Messenger", "msmsgs.exe", program, Servers)
        form.cmdPatchStandard.PerformClick()
        Assert.Contains("not currently supported", form.txtOutput.Text)
        Assert.False(File.Exists(client & ".bak"))
        ' Ticking this patches refused versions too, so the next click writes the preset.
        form.chkPatchAllStandard.Checked = True
        form.cmdPatchStandard.PerformClick()
        Assert.Equal(Append(program, Escargot), File.ReadAllBytes(client))
        CancelNextDialog()
        form.cmdPatchStandard.PerformClick()
        Assert.Equal(Append(program, Servers), File.ReadAllBytes(client & ".bak"))
    End Sub

    <Fact>
    Public Sub VersionCheckOnLaterWindowsPassesEveryVersion()
        SetField("verWindowsMaj", "6")
        Assert.True(IsSupported("7.0.0816"))
    End Sub
End Class
