''' <summary>
''' Rewrites fixed text strings inside messenger client executables so they point at other servers,
''' and offers a general byte find-and-replace on any chosen file. cmdPatch_Click scans six install
''' folders on the system drive, cmdPatchStandard_Click runs the same scan or walks files picked in
''' a dialog, and cmdAnyPatch_Click does either with the user's own find and replace text. Each
''' target is copied to a .bak file, read whole into memory, passed through arrayFindReplace once
''' per string and written back at its original size. The form's client height doubles as the mode
''' flag, with exactly 320 pixels meaning the compact view.
''' </summary>
Public Class frmMain 'My release number, 1.2
    ''' <summary>
    ''' Major version of the running OS, kept as text. isSupported turns it back into a number with
    ''' Val and treats 5 or below as the older-system case.
    ''' </summary>
    Dim verWindowsMaj As String = Environment.OSVersion.Version.Major.ToString()
    Dim verWindowsMin As String = Environment.OSVersion.Version.Minor.ToString()
    ''' <summary>
    ''' Paths from each tab's file dialog. Each stays empty until its dialog is first confirmed,
    ''' and cancelling the dialog keeps the previous list.
    ''' </summary>
    Dim filenameArrayStandard() As String = {}
    Dim filenameArrayArbitrary() As String = {}

    ''' <summary>
    ''' Greys out every input and button, Exit included, so neither a run nor its settings can be
    ''' changed while files are being read and written. Callers turn back on what they need:
    ''' frmMain_Load and lblHide_DoubleClick re-enable Exit, cmdPatch and the toggle label straight
    ''' after calling this.
    ''' </summary>
    Private Sub disableButtons()
        cmdPatch.Enabled = False
        cmdAnyPatch.Enabled = False
        cmdRestore.Enabled = False
        cmdExit.Enabled = False
        cmdBrowseStandard.Enabled = False
        cmdBrowseArbitrary.Enabled = False
        rdoEscargot.Enabled = False
        rdoLocalhost.Enabled = False
        rdoCustom.Enabled = False
        rdoAutopatchStandard.Enabled = False
        rdoPatchFileStandard.Enabled = False
        rdoAutopatchArbitrary.Enabled = False
        rdoPatchFileArbitrary.Enabled = False
        chkPatchAllStandard.Enabled = False
        txtFind.Enabled = False
        txtReplace.Enabled = False
        txtFilesStandard.Enabled = False
        txtFilesArbitrary.Enabled = False
        txtMSNP.Enabled = False
        txtNexus.Enabled = False
        txtPassport.Enabled = False
        txtMsgrConfig.Enabled = False
        lblMSNP.Enabled = False
        lblNexus.Enabled = False
        lblPassport.Enabled = False
        lblConfig.Enabled = False
        lblFind.Enabled = False
        lblReplace.Enabled = False
        lblHide.Enabled = False
    End Sub
    ''' <summary>
    ''' Reverses disableButtons for every control except the four server text boxes. Those come back
    ''' only when the custom preset is selected, so preset values stay read-only.
    ''' </summary>
    Private Sub enableButtons()
        cmdPatch.Enabled = True
        cmdAnyPatch.Enabled = True
        cmdRestore.Enabled = True
        cmdExit.Enabled = True
        cmdBrowseStandard.Enabled = True
        cmdBrowseArbitrary.Enabled = True
        rdoEscargot.Enabled = True
        rdoLocalhost.Enabled = True
        rdoCustom.Enabled = True
        rdoAutopatchStandard.Enabled = True
        rdoPatchFileStandard.Enabled = True
        rdoAutopatchArbitrary.Enabled = True
        rdoPatchFileArbitrary.Enabled = True
        chkPatchAllStandard.Enabled = True
        txtFind.Enabled = True
        txtReplace.Enabled = True
        txtFilesStandard.Enabled = True
        txtFilesArbitrary.Enabled = True
        ' In a single-line If, every statement joined by colons belongs to the Then branch, so all
        ' four boxes stay disabled under either preset.
        If rdoCustom.Checked = True Then txtMSNP.Enabled = True : txtNexus.Enabled = True : txtPassport.Enabled = True : txtMsgrConfig.Enabled = True
        lblMSNP.Enabled = True
        lblNexus.Enabled = True
        lblPassport.Enabled = True
        lblConfig.Enabled = True
        lblFind.Enabled = True
        lblReplace.Enabled = True
        lblHide.Enabled = True
    End Sub

    ''' <summary>
    ''' One-click patch: looks in six fixed folders for either client executable and overwrites its
    ''' four server strings with the current text box values.
    ''' </summary>
    Private Sub cmdPatch_Click(sender As Object, e As EventArgs) Handles cmdPatch.Click
        disableButtons()
        ' Root of the drive that holds the system folder, such as C:\, so the relative folder
        ' names below resolve on whatever drive the OS is installed.
        Dim driveClient = System.IO.Path.GetPathRoot(Environment.SystemDirectory) 'This application is only for Windows at the moment, *insert The Old Man's speech from Wall-E here*
        ' Both the 64-bit and 32-bit program folders for each of three install layouts. A folder
        ' may hold both executables, and each one is handled separately below.
        Dim filepathArray As Array = {"Program Files\Messenger", "Program Files (x86)\Messenger", "Program Files\MSN Messenger", "Program Files (x86)\MSN Messenger", "Program Files\Windows Live\Messenger", "Program Files (x86)\Windows Live\Messenger"}
        For Each filepath In filepathArray
            If System.IO.Directory.Exists(driveClient & filepath) Then
                If (System.IO.File.Exists(driveClient & filepath & "\msmsgs.exe")) Then
                    txtOutput.AppendText("Found version " & (System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msmsgs.exe").FileVersion & " at " & driveClient) & filepath & vbCrLf & vbCrLf)
                    ' Or is not short-circuit, so isSupported runs and writes its log lines even
                    ' when the patch-all box is ticked. A ticked box patches the file whatever
                    ' isSupported returns.
                    If isSupported(System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msmsgs.exe").FileVersion.ToString()) Or chkPatchAllStandard.Checked Then 'Is this version number known to be compatible with Escargot? If so, patch it.
                        txtOutput.AppendText("Backing up file... ")
                        ' OrElse shows the overwrite prompt only when a .bak already exists.
                        ' Choosing Cancel skips both the backup and the patch of this file and
                        ' logs Aborted.
                        If (Not System.IO.File.Exists(driveClient & filepath & "\msmsgs.exe.bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then
                            Try
                                ' FileCopy replaces an existing destination file, which is why the
                                ' prompt above guards an existing .bak.
                                FileCopy(driveClient & filepath & "\msmsgs.exe", driveClient & filepath & "\msmsgs.exe.bak")
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                            txtOutput.AppendText("Patching... " & vbCrLf)
                            ' Loads the whole executable into one buffer. The four calls below
                            ' work on it in sequence, so each one sees the bytes left by the call
                            ' before it.
                            Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(driveClient & filepath & "\msmsgs.exe")
                            ' Each call replaces every occurrence of its string. A replacement
                            ' longer in bytes than the string it replaces is refused at that
                            ' offset and leaves those bytes untouched.
                            tempFileArray = arrayFindReplace(tempFileArray, "messenger.hotmail.com", txtMSNP.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "https://nexus.passport.com/rdr/pprdr.asp", txtNexus.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "PassportURLs", txtPassport.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "http://config.messenger.msn.com/Config/MsgrConfig.asmx", txtMsgrConfig.Text)
                            txtOutput.AppendText("Writing patched file to " & driveClient & filepath & "\msmsgs.exe... ")
                            Try
                                ' Append is False, so the file is replaced with the patched
                                ' buffer. The buffer has the original length because
                                ' arrayFindReplace never resizes it.
                                My.Computer.FileSystem.WriteAllBytes(driveClient & filepath & "\msmsgs.exe", tempFileArray, False)
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                        Else
                            txtOutput.AppendText("Aborted. " & vbCrLf & vbCrLf)
                        End If
                    End If
                End If
                'Repeat with msnmsgr
                If (System.IO.File.Exists(driveClient & filepath & "\msnmsgr.exe")) Then
                    txtOutput.AppendText("Found version " & (System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msnmsgr.exe").FileVersion & " at " & driveClient) & filepath & vbCrLf & vbCrLf)
                    If isSupported(System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msnmsgr.exe").FileVersion.ToString()) Or chkPatchAllStandard.Checked Then 'Is this version number known to be compatible with Escargot? If so, patch it.
                        txtOutput.AppendText("Backing up file... ")
                        If (Not System.IO.File.Exists(driveClient & filepath & "\msnmsgr.exe.bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then
                            Try
                                FileCopy(driveClient & filepath & "\msnmsgr.exe", driveClient & filepath & "\msnmsgr.exe.bak")
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                            txtOutput.AppendText("Patching... " & vbCrLf)
                            ' Same read-and-replace sequence as for the first executable, with the
                            ' same four strings and the same text box values.
                            Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(driveClient & filepath & "\msnmsgr.exe")
                            tempFileArray = arrayFindReplace(tempFileArray, "messenger.hotmail.com", txtMSNP.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "https://nexus.passport.com/rdr/pprdr.asp", txtNexus.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "PassportURLs", txtPassport.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "http://config.messenger.msn.com/Config/MsgrConfig.asmx", txtMsgrConfig.Text)
                            txtOutput.AppendText("Writing patched file to " & driveClient & filepath & "\msnmsgr.exe... ")
                            Try
                                My.Computer.FileSystem.WriteAllBytes(driveClient & filepath & "\msnmsgr.exe", tempFileArray, False)
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                        Else
                            txtOutput.AppendText("Aborted. " & vbCrLf & vbCrLf)
                        End If
                    End If
                End If
            End If
        Next
        ' Turns every control back on, not only the three that frmMain_Load left enabled.
        enableButtons()
    End Sub

    ''' <summary>
    ''' Returns False only on an OS with major version 5 or below, and there only for client
    ''' versions from 4.7.2009 up in the first three parts, or any major version of 5 or more. On
    ''' newer systems every version passes. Example: on major 5, version 4.7.3001 gives 4=4, 7&gt;=7
    ''' and 3001&gt;=2009, so the result is False. Version 4.6.9000 fails the middle test and
    ''' returns True.
    ''' </summary>
    Private Function isSupported(version As String) As Boolean 'This is where we reject compatibility with certain versions
        ' Splits on dots, so a four-part version gives four entries. Only the first three are read
        ' below.
        Dim versionArray As Array = Split(version, ".")
        If Val(verWindowsMaj) <= 5 Then
            txtOutput.AppendText("Detected Windows XP/Server 2003 or older." & vbCrLf)
            ' And binds tighter than Or, so this reads (first part is 4 And second >=7 And third
            ' >=2009) Or (first >=5). Each part is compared on its own. Example: 4.8.100 passes
            ' the middle test but fails the third, so the result is True.
            If Val(versionArray(0)) = 4 And Val(versionArray(1)) >= 7 And Val(versionArray(2)) >= 2009 Or Val(versionArray(0)) >= 5 Then
                txtOutput.AppendText("Detected MSN version " & version & ". This Windows and MSN combination is not currently supported on Escargot." & vbCrLf & vbCrLf)
                Return False
            End If
        End If

        Return True
    End Function
    
    ''' <summary>
    ''' Looks for every position where the UTF-8 bytes of findString appear and logs each offset.
    ''' When a replacement is given, it overwrites those bytes in place with the replacement's UTF-8
    ''' bytes, padded with zero bytes to the same length. The buffer length never changes, so
    ''' offsets elsewhere in the file stay valid. Returns the buffer that was passed in, with its
    ''' changes.
    ''' </summary>
    Private Function arrayFindReplace(fileArray As Array, findString As String, Optional replaceString As String = Nothing)
        'Variable initiation, mostly
        Dim tempFileArray As Byte() = fileArray
        ' Set to True again for each start position and cleared at the first mismatching byte.
        Dim found As Boolean = False
        Dim utf8Encoding As New System.Text.UTF8Encoding
        Dim stringArray As Byte() = utf8Encoding.GetBytes(findString)
        ' Both strings are encoded up front so the length check below compares bytes, not
        ' characters. A character outside ASCII takes two or more bytes in UTF-8.
        Dim tempReplaceArray As Byte() = utf8Encoding.GetBytes(replaceString)
        ' The last start index is the upper bound minus (pattern length - 1), so the inner loop
        ' never reads past the end. Example: a 10-byte buffer and a 3-byte pattern give i from 0
        ' to 7, and the last window covers bytes 7, 8 and 9.
        For i = tempFileArray.GetLowerBound(0) To tempFileArray.GetUpperBound(0) - (stringArray.GetUpperBound(0) - stringArray.GetLowerBound(0))
            found = True 'We assume it's always true, we will check if it's not later
            ' Exact byte comparison, so matching is case-sensitive.
            For j = stringArray.GetLowerBound(0) To stringArray.GetUpperBound(0)
                If (tempFileArray(i + j) <> stringArray(j)) Then
                    found = False
                    Exit For
                End If
            Next
            ' Scanning goes on from i + 1 after a hit, so later windows that overlap a replaced
            ' region are compared against the already rewritten bytes.
            If found = True Then
                ' The logged offset is a zero-based index into the file's bytes.
                txtOutput.AppendText(findString & " found at: " & i & vbCrLf)
                ' Without a replacement the call only reports offsets.
                If (replaceString IsNot Nothing) Then 'Replace string with new value if specified
                    If stringArray.Length >= tempReplaceArray.Length Then
                        ' ReDim Preserve fills the new slots with zero bytes. Example: a 5-byte
                        ' find with a 3-byte replacement writes the 3 bytes and then two zeros, so
                        ' the file size is unchanged.
                        ReDim Preserve tempReplaceArray(stringArray.Length - 1) 'Get our string the same length as the original
                        txtOutput.AppendText(vbCrLf)
                        For j = 0 To (tempReplaceArray.Length) - 1
                            tempFileArray(i + j) = tempReplaceArray(j) 'Replace
                            ' A client height above 320 means the expanded view, where each
                            ' written byte is also printed in hex with no separators. Hex drops
                            ' leading zeros, so a byte below 16 prints as one digit.
                            If Me.ClientSize.Height() > 320 Then txtOutput.AppendText(Hex(tempReplaceArray(j))) 'Just used to debug, prints the hex value of the replaced string
                        Next
                    Else
                        ' Reached when the replacement's UTF-8 form is longer than the find
                        ' string's. Only this offset is skipped, and the scan goes on.
                        txtOutput.AppendText("Invalid patch data, skipping." & vbCrLf)
                    End If
                    If Me.ClientSize.Height() > 320 Then txtOutput.AppendText(vbCrLf & vbCrLf)
                End If
            End If
        Next
        ' The function has no declared return type, so it hands back an Object, which callers
        ' store in an Array variable.
        Return tempFileArray
    End Function


    ''' <summary>
    ''' Switches between the compact 320-pixel view and the expanded 627-pixel view. The current
    ''' client height is the only record of which mode is active. Expanding turns every control on
    ''' but greys out cmdPatch. Collapsing leaves only Exit, cmdPatch and this label usable.
    ''' </summary>
    Private Sub lblHide_DoubleClick(sender As Object, e As EventArgs) Handles lblHide.DoubleClick 'Easter egg for hiding/showing patching options
        ' Any height other than exactly 320 counts as expanded, so the next double-click collapses
        ' the window.
        If (Me.ClientSize.Height = 320) Then
            lblHide.Text = "Developer Mode"
            Me.ClientSize = New System.Drawing.Size(595, 627)
            enableButtons()
            ' In this view patching goes through cmdPatchStandard and cmdAnyPatch instead.
            cmdPatch.Enabled = False
        Else
            lblHide.Text = "Escargot Autopatcher 1.2 by snailfan"
            Me.ClientSize = New System.Drawing.Size(595, 320)
            cmdPatch.Enabled = True
            ' disableButtons also turns off the controls enabled just above and below it, so Exit,
            ' cmdPatch and this label are switched on again afterwards.
            disableButtons()
            cmdExit.Enabled = True
            cmdPatch.Enabled = True
            lblHide.Enabled = True
            ' If this option was not already selected, rdoEscargot_CheckedChanged runs and refills
            ' and locks the four server boxes, so a later cmdPatch_Click uses the preset values.
            rdoEscargot.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Starts in the compact view. Its height of 320 is the value that lblHide_DoubleClick and
    ''' arrayFindReplace test.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load 'Set screen size and disable patching
        Me.ClientSize = New System.Drawing.Size(595, 320)
        disableButtons()
        cmdExit.Enabled = True
        cmdPatch.Enabled = True
        lblHide.Enabled = True
    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        End
    End Sub

    ''' <summary>
    ''' Fills and locks the four replacement strings. Each preset value has exactly as many
    ''' characters as the string it replaces: 21, 40, 12 and 54, the same caps the TextChanged
    ''' handlers enforce. No padding is needed.
    ''' </summary>
    Private Sub rdoEscargot_CheckedChanged(sender As Object, e As EventArgs) Handles rdoEscargot.CheckedChanged 'Enable Escargot preset
        If rdoEscargot.Checked = True Then
            txtMSNP.Text = "m1.msgr-relay.example"
            txtMSNP.Enabled = False
            txtNexus.Text = "https://m1.msgr-relay.example/nexus-mock"
            txtNexus.Enabled = False
            txtPassport.Text = "Passporturls"
            txtPassport.Enabled = False
            txtMsgrConfig.Text = "https://msgr-relay.example/etc/MsgrConfig?padding=qqqq"
            txtMsgrConfig.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' These preset values are shorter than the strings they replace, so arrayFindReplace pads each
    ''' one with zero bytes. Example: the 9-character host leaves 12 zero bytes where the 21-byte
    ''' original stood.
    ''' </summary>
    Private Sub rdoLocalhost_CheckedChanged(sender As Object, e As EventArgs) Handles rdoLocalhost.CheckedChanged 'Enable localhost preset
        If rdoLocalhost.Checked = True Then
            txtMSNP.Text = "localhost"
            txtMSNP.Enabled = False
            txtNexus.Text = "https://localhost/nexus-mock"
            txtNexus.Enabled = False
            txtPassport.Text = "Passporturls"
            txtPassport.Enabled = False
            txtMsgrConfig.Text = "https://localhost/etc/MsgrConfig?padding=qqqq"
            txtMsgrConfig.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears and unlocks the four fields for typing by hand. Their TextChanged handlers keep each
    ''' entry within the character length of the string it replaces.
    ''' </summary>
    Private Sub rdoCustom_CheckedChanged(sender As Object, e As EventArgs) Handles rdoCustom.CheckedChanged 'Enable custom options
        If rdoCustom.Checked = True Then
            txtMSNP.Text = ""
            txtMSNP.Enabled = True
            txtNexus.Text = ""
            txtNexus.Enabled = True
            txtPassport.Text = ""
            txtPassport.Enabled = True
            txtMsgrConfig.Text = ""
            txtMsgrConfig.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Caps the field at 21 characters, the length of the host string this field replaces. The cap
    ''' counts characters, so non-ASCII input can still exceed 21 bytes, and arrayFindReplace then
    ''' skips that hit. The cursor is moved to the end because assigning Text puts it back at the
    ''' start.
    ''' </summary>
    Private Sub txtMSNP_TextChanged(sender As Object, e As EventArgs) Handles txtMSNP.TextChanged 'Max character range of find text (screen space)
        If Len(txtMSNP.Text) >= 21 Then
            txtMSNP.Text = Strings.Left(txtMSNP.Text, 21)
            txtMSNP.SelectionStart = Len(txtMSNP.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same trim as txtMSNP_TextChanged, at 40 characters, the length of the address this field
    ''' replaces.
    ''' </summary>
    Private Sub txtNexus_TextChanged(sender As Object, e As EventArgs) Handles txtNexus.TextChanged 'Max character range of find text (screen space)
        If Len(txtNexus.Text) >= 40 Then
            txtNexus.Text = Strings.Left(txtNexus.Text, 40)
            txtNexus.SelectionStart = Len(txtNexus.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same trim at 12 characters, the length of the string this field replaces.
    ''' </summary>
    Private Sub txtPassport_TextChanged(sender As Object, e As EventArgs) Handles txtPassport.TextChanged 'Max character range of find text (screen space)
        If Len(txtPassport.Text) >= 12 Then
            txtPassport.Text = Strings.Left(txtPassport.Text, 12)
            txtPassport.SelectionStart = Len(txtPassport.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same trim at 54 characters, the length of the address this field replaces.
    ''' </summary>
    Private Sub txtMsgrConfig_TextChanged(sender As Object, e As EventArgs) Handles txtMsgrConfig.TextChanged 'Max character range of find text (screen space)
        If Len(txtMsgrConfig.Text) >= 54 Then
            txtMsgrConfig.Text = Strings.Left(txtMsgrConfig.Text, 54)
            txtMsgrConfig.SelectionStart = Len(txtMsgrConfig.Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens a multi-select picker at the system drive root. On OK the chosen paths replace
    ''' filenameArrayStandard and are listed one per line in the text box.
    ''' </summary>
    Private Sub cmdBrowseStandard_Click(sender As Object, e As EventArgs) Handles cmdBrowseStandard.Click
        Dim fileChooser As New OpenFileDialog
        fileChooser.Title = "File to patch"
        fileChooser.InitialDirectory = System.IO.Path.GetPathRoot(Environment.SystemDirectory)
        fileChooser.Filter = "EXE files (*.exe)|*.exe|DLL files (*.dll)|*.dll|All files (*.*)|*.*"
        fileChooser.FilterIndex = 1
        fileChooser.Multiselect = True
        ' RestoreDirectory sets the process's current directory back to what it was before the
        ' dialog closes.
        fileChooser.RestoreDirectory = True
        If fileChooser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFilesStandard.Text = ""
            ' FileNames holds full paths, which cmdPatchStandard_Click opens directly.
            filenameArrayStandard = fileChooser.FileNames
            For Each file In filenameArrayStandard
                txtFilesStandard.Text &= file & vbCrLf
            Next
            ' The list text is filled first, so rdoPatchFileStandard_CheckedChanged sees it non-empty
            ' and does not reopen this dialog.
            rdoPatchFileStandard.Checked = True
        End If
    End Sub

    Private Sub rdoPatchFileStandard_CheckedChanged(sender As Object, e As EventArgs) Handles rdoPatchFileStandard.CheckedChanged
        ' Selecting the file option while no list exists opens the picker at once. If the picker
        ' is cancelled, the option stays selected with an empty list, and the file branch of
        ' cmdPatchStandard_Click has nothing to loop over.
        If rdoPatchFileStandard.Checked = True And txtFilesStandard.Text = "" Then cmdBrowseStandard_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Same picker as cmdBrowseStandard_Click. Its list feeds filenameArrayArbitrary, which the
    ''' file branch of cmdAnyPatch_Click walks.
    ''' </summary>
    Private Sub cmdBrowseArbitrary_Click(sender As Object, e As EventArgs) Handles cmdBrowseArbitrary.Click
        Dim fileChooser As New OpenFileDialog
        fileChooser.Title = "File to patch"
        fileChooser.InitialDirectory = System.IO.Path.GetPathRoot(Environment.SystemDirectory)
        fileChooser.Filter = "EXE files (*.exe)|*.exe|DLL files (*.dll)|*.dll|All files (*.*)|*.*"
        fileChooser.FilterIndex = 1
        fileChooser.Multiselect = True
        fileChooser.RestoreDirectory = True
        If fileChooser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFilesArbitrary.Text = ""
            filenameArrayArbitrary = fileChooser.FileNames
            For Each file In filenameArrayArbitrary
                txtFilesArbitrary.Text &= file & vbCrLf
            Next
            rdoPatchFileArbitrary.Checked = True
        End If
    End Sub
    'URL changes: https://nexus.passport.com/rdr/pprdr.asp | http://config.messenger.msn.com/Config/MsgrConfig.asmx | PassportURLs
    Private Sub cmdPatchStandard_Click(sender As Object, e As EventArgs) Handles cmdPatchStandard.Click
        ' Patching for the expanded view. The autopatch option repeats cmdPatch_Click's folder
        ' scan. The file option applies the same four replacements to each path in
        ' filenameArrayStandard with no version check. With neither option selected, only the
        ' controls are toggled.
        disableButtons()
        If rdoAutopatchStandard.Checked = True Then 'Patch all discovered versions of msmsgs.exe and msnmsgr.exe in the directories listed below
            ' Same drive root and folder list as cmdPatch_Click.
            Dim driveClient = System.IO.Path.GetPathRoot(Environment.SystemDirectory) 'This application is only for Windows at the moment, *insert The Old Man's speech from Wall-E here*
            Dim filepathArray As Array = {"Program Files\Messenger", "Program Files (x86)\Messenger", "Program Files\MSN Messenger", "Program Files (x86)\MSN Messenger", "Program Files\Windows Live\Messenger", "Program Files (x86)\Windows Live\Messenger"}
            For Each filepath In filepathArray
                If System.IO.Directory.Exists(driveClient & filepath) Then
                    If (System.IO.File.Exists(driveClient & filepath & "\msmsgs.exe")) Then
                        txtOutput.AppendText("Found version " & (System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msmsgs.exe").FileVersion & " at " & driveClient) & filepath & vbCrLf & vbCrLf)
                        If isSupported(System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msmsgs.exe").FileVersion.ToString()) Or chkPatchAllStandard.Checked Then 'Is this version number known to be compatible with Escargot? If so, patch it.
                            txtOutput.AppendText("Backing up file... ")
                            ' As in cmdPatch_Click, an existing .bak is overwritten only after the prompt.
                            Try
                                If (Not System.IO.File.Exists(driveClient & filepath & "\msmsgs.exe.bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then FileCopy(driveClient & filepath & "\msmsgs.exe", driveClient & filepath & "\msmsgs.exe.bak")
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                            txtOutput.AppendText("Patching... " & vbCrLf)
                            ' Same four replacements in the same order as cmdPatch_Click, driven
                            ' by the four server text boxes.
                            Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(driveClient & filepath & "\msmsgs.exe")
                            tempFileArray = arrayFindReplace(tempFileArray, "messenger.hotmail.com", txtMSNP.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "https://nexus.passport.com/rdr/pprdr.asp", txtNexus.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "PassportURLs", txtPassport.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "http://config.messenger.msn.com/Config/MsgrConfig.asmx", txtMsgrConfig.Text)
                            txtOutput.AppendText("Writing patched file to " & driveClient & filepath & "\msmsgs.exe... ")
                            Try
                                My.Computer.FileSystem.WriteAllBytes(driveClient & filepath & "\msmsgs.exe", tempFileArray, False)
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                        End If
                    End If
                    'Repeat with msnmsgr
                    If (System.IO.File.Exists(driveClient & filepath & "\msnmsgr.exe")) Then
                        txtOutput.AppendText("Found version " & (System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msnmsgr.exe").FileVersion & " at " & driveClient) & filepath & vbCrLf & vbCrLf)
                        If isSupported(System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msnmsgr.exe").FileVersion.ToString()) Or chkPatchAllStandard.Checked Then 'Is this version number known to be compatible with Escargot? If so, patch it.
                            txtOutput.AppendText("Backing up file... ")
                            Try
                                If (Not System.IO.File.Exists(driveClient & filepath & "\msnmsgr.exe.bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then FileCopy(driveClient & filepath & "\msnmsgr.exe", driveClient & filepath & "\msnmsgr.exe.bak")
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                            txtOutput.AppendText("Patching... " & vbCrLf)
                            Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(driveClient & filepath & "\msnmsgr.exe")
                            tempFileArray = arrayFindReplace(tempFileArray, "messenger.hotmail.com", txtMSNP.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "https://nexus.passport.com/rdr/pprdr.asp", txtNexus.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "PassportURLs", txtPassport.Text)
                            tempFileArray = arrayFindReplace(tempFileArray, "http://config.messenger.msn.com/Config/MsgrConfig.asmx", txtMsgrConfig.Text)
                            txtOutput.AppendText("Writing patched file to " & driveClient & filepath & "\msnmsgr.exe... ")
                            Try
                                My.Computer.FileSystem.WriteAllBytes(driveClient & filepath & "\msnmsgr.exe", tempFileArray, False)
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                        End If
                    End If
                End If
            Next
        ElseIf rdoPatchFileStandard.Checked = True Then 'Or patch what is selected
            ' Each picked path is used as is, so any file type can be patched. Its backup goes
            ' beside it under the same name with .bak appended.
            For Each filepath As String In filenameArrayStandard
                'Backup, duh
                txtOutput.AppendText("Backing up file... ")
                Try
                    ' Same overwrite prompt as the scan branch, keyed on this file's own .bak
                    ' path.
                    If (Not System.IO.File.Exists(filepath & ".bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then FileCopy(filepath, filepath & ".bak")
                    txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                Catch ex As UnauthorizedAccessException
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                Catch
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                End Try
                txtOutput.AppendText("Patching... " & vbCrLf)
                ' The whole chosen file is read into memory before the four replacements.
                Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(filepath)
                tempFileArray = arrayFindReplace(tempFileArray, "messenger.hotmail.com", txtMSNP.Text)
                tempFileArray = arrayFindReplace(tempFileArray, "https://nexus.passport.com/rdr/pprdr.asp", txtNexus.Text)
                tempFileArray = arrayFindReplace(tempFileArray, "PassportURLs", txtPassport.Text)
                tempFileArray = arrayFindReplace(tempFileArray, "http://config.messenger.msn.com/Config/MsgrConfig.asmx", txtMsgrConfig.Text)
                'Write it
                txtOutput.AppendText("Writing patched file to " & filepath & "... ")
                Try
                    My.Computer.FileSystem.WriteAllBytes(filepath, tempFileArray, False)
                    txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                Catch ex As UnauthorizedAccessException
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                Catch
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                End Try
            Next
        End If
        enableButtons()
        ' cmdPatch stays off because this button is only reachable in the expanded view, where
        ' lblHide_DoubleClick also keeps it off.
        cmdPatch.Enabled = False
    End Sub
    Private Sub cmdAnyPatch_Click(sender As Object, e As EventArgs) Handles cmdAnyPatch.Click
        ' Runs one user-supplied find and replace instead of the four fixed strings, over either
        ' the scanned install folders or the files picked for this tab. chkPatchAllArbitrary plays
        ' the role of the patch-all box here.
        disableButtons()
        ' Find text must be at least two characters. This early exit restores the controls itself
        ' because disableButtons has already run.
        If Len(txtFind.Text) < 2 Then
            txtOutput.AppendText("Search term too short, please check find/replace fields are correct." & vbCrLf & vbCrLf)
            enableButtons()
            cmdPatch.Enabled = False
            Exit Sub
        End If
        If rdoAutopatchArbitrary.Checked = True Then 'Patch all discovered versions of msmsgs.exe and msnmsgr.exe in the directories listed below
            Dim driveClient = System.IO.Path.GetPathRoot(Environment.SystemDirectory) 'This application is only for Windows at the moment, *insert The Old Man's speech from Wall-E here*
            Dim filepathArray As Array = {"Program Files\Messenger", "Program Files (x86)\Messenger", "Program Files\MSN Messenger", "Program Files (x86)\MSN Messenger", "Program Files\Windows Live\Messenger", "Program Files (x86)\Windows Live\Messenger"}
            For Each filepath In filepathArray
                If System.IO.Directory.Exists(driveClient & filepath) Then
                    If (System.IO.File.Exists(driveClient & filepath & "\msmsgs.exe")) Then
                        txtOutput.AppendText("Found version " & (System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msmsgs.exe").FileVersion & " at " & driveClient) & filepath & vbCrLf & vbCrLf)
                        ' Same version gate as the other scans, but overridden by this tab's own
                        ' patch-all box.
                        If isSupported(System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msmsgs.exe").FileVersion.ToString()) Or chkPatchAllArbitrary.Checked Then 'Is this version number known to be compatible with Escargot? If so, patch it.
                            txtOutput.AppendText("Backing up file... ")
                            Try
                                If (Not System.IO.File.Exists(driveClient & filepath & "\msmsgs.exe.bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then FileCopy(driveClient & filepath & "\msmsgs.exe", driveClient & filepath & "\msmsgs.exe.bak")
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                            txtOutput.AppendText("Patching... " & vbCrLf)
                            Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(driveClient & filepath & "\msmsgs.exe")
                            ' The TextChanged handlers cap txtReplace at txtFind's character
                            ' length, but non-ASCII text can still be longer in bytes, and then
                            ' each hit is skipped.
                            tempFileArray = arrayFindReplace(tempFileArray, txtFind.Text, txtReplace.Text)
                            txtOutput.AppendText("Writing patched file to " & driveClient & filepath & "\msmsgs.exe... ")
                            Try
                                My.Computer.FileSystem.WriteAllBytes(driveClient & filepath & "\msmsgs.exe", tempFileArray, False)
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                        End If
                    End If
                    'Repeat with msnmsgr
                    If (System.IO.File.Exists(driveClient & filepath & "\msnmsgr.exe")) Then
                        txtOutput.AppendText("Found version " & (System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msnmsgr.exe").FileVersion & " at " & driveClient) & filepath & vbCrLf & vbCrLf)
                        If isSupported(System.Diagnostics.FileVersionInfo.GetVersionInfo(driveClient & filepath & "\msnmsgr.exe").FileVersion.ToString()) Or chkPatchAllArbitrary.Checked Then 'Is this version number known to be compatible with Escargot? If so, patch it.
                            txtOutput.AppendText("Backing up file... ")
                            Try
                                If (Not System.IO.File.Exists(driveClient & filepath & "\msnmsgr.exe.bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then FileCopy(driveClient & filepath & "\msnmsgr.exe", driveClient & filepath & "\msnmsgr.exe.bak")
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                            txtOutput.AppendText("Patching... " & vbCrLf)
                            Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(driveClient & filepath & "\msnmsgr.exe")
                            tempFileArray = arrayFindReplace(tempFileArray, txtFind.Text, txtReplace.Text)
                            txtOutput.AppendText("Writing patched file to " & driveClient & filepath & "\msnmsgr.exe... ")
                            Try
                                My.Computer.FileSystem.WriteAllBytes(driveClient & filepath & "\msnmsgr.exe", tempFileArray, False)
                                txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                            Catch ex As UnauthorizedAccessException
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            Catch
                                txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                            End Try
                        End If
                    End If
                End If
            Next
        ElseIf rdoPatchFileArbitrary.Checked = True Then 'Or patch what is selected
            ' Walks the files picked through cmdBrowseArbitrary_Click, in the order the dialog
            ' returned them.
            For Each filepath As String In filenameArrayArbitrary
                'Backup, duh
                txtOutput.AppendText("Backing up file... ")
                Try
                    If (Not System.IO.File.Exists(filepath & ".bak")) OrElse MsgBox("You already have a backup of this file, continuing may overwrite the original version of this file." & vbCrLf & "Are you sure you want to overwrite?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Backup already exists") = MsgBoxResult.Ok Then FileCopy(filepath, filepath & ".bak")
                    txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                Catch ex As UnauthorizedAccessException
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                Catch
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                End Try
                txtOutput.AppendText("Patching... " & vbCrLf)
                Dim tempFileArray As Array = My.Computer.FileSystem.ReadAllBytes(filepath)
                ' One find and replace per file. Shorter replacement text is padded with zero
                ' bytes up to the find text's byte length.
                tempFileArray = arrayFindReplace(tempFileArray, txtFind.Text, txtReplace.Text)
                'Write it
                txtOutput.AppendText("Writing patched file to " & filepath & "... ")
                Try
                    My.Computer.FileSystem.WriteAllBytes(filepath, tempFileArray, False)
                    txtOutput.AppendText("Done." & vbCrLf & vbCrLf)
                Catch ex As UnauthorizedAccessException
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                Catch
                    txtOutput.AppendText("Failed." & vbCrLf & "Please run Escargot Autopatcher with Administrator privileges." & vbCrLf & vbCrLf)
                End Try
            Next
        End If
        enableButtons()
        ' Same reason as in cmdPatchStandard_Click: cmdPatch stays off in the expanded view.
        cmdPatch.Enabled = False
    End Sub

    ''' <summary>
    ''' Keeps the replace text no longer than the find text in characters; arrayFindReplace
    ''' applies the same limit to their UTF-8 bytes.
    ''' </summary>
    Private Sub txtReplace_TextChanged(sender As Object, e As EventArgs) Handles txtReplace.TextChanged 'Limit replace range to size of find text
        ' Example: with find text of 6 characters, typing a 7th character into replace trims it
        ' back to 6 and moves the cursor to the end.
        If Len(txtReplace.Text) >= Len(txtFind.Text) Then
            txtReplace.Text = Strings.Left(txtReplace.Text, Len(txtFind.Text))
            txtReplace.SelectionStart = Len(txtReplace.Text)
        End If
    End Sub

    Private Sub lblHide_Click(sender As Object, e As EventArgs) Handles lblHide.Click
    End Sub

    Private Sub txtFind_TextChanged(sender As Object, e As EventArgs) Handles txtFind.TextChanged 'Limit replace range to size of find text
        ' Same trim as txtReplace_TextChanged, applied when the find text changes. Example:
        ' shortening the find text from 8 to 5 characters cuts an 8-character replacement to 5.
        If Len(txtReplace.Text) >= Len(txtFind.Text) Then
            txtReplace.Text = Strings.Left(txtReplace.Text, Len(txtFind.Text))
            txtReplace.SelectionStart = Len(txtReplace.Text)
        End If
    End Sub
End Class
