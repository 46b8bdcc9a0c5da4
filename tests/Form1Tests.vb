Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Text
Imports DOS2PS3
Imports Xunit

' Runs Form1 as a user would: through its controls, with each modal dialog (file dialogs,
' message boxes) answered from a timer while it is open.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own Form1
    ''' and the constructor and Dispose wrap each one.
    ''' </summary>
    Private ReadOnly form As New Form1
    Private ReadOnly game As String = Path.Combine(Path.GetTempPath(), "DOS2PS3Tests")
    Private ReadOnly exe As String = Path.Combine(game, "DOOM.EXE")
    ''' <summary>
    ''' This is the work folder Form1 is expected to use: the temp path, which already ends in a
    ''' separator, plus "DOStoPS3_" and today's date as month-day-two-digit-year with no zero
    ''' padding; tests check that it is gone once a run ends.
    ''' </summary>
    Private ReadOnly work As String = Path.GetTempPath() & "DOStoPS3_" & DateTime.Now.ToString("M-d-yy")
    Private ReadOnly pkg As String = Path.Combine(Path.GetTempPath(), "DOS2PS3Tests.pkg")
    ' Reads the package's files byte for byte as text.
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    ''' <summary>
    ''' Holds the text of the last message box that Answer closed; nothing clears it between dialogs
    ''' in the same test.
    ''' </summary>
    Private said As String

    Public Sub New()
        Directory.CreateDirectory(game)
        ' Only the file's existence matters to the tests, so one word of content is enough.
        File.WriteAllText(exe, "game")
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Directory.Delete(game, True)
        ' File.Delete does not throw when no package was saved, so this cleanup also runs after
        ' tests that expect no .pkg.
        File.Delete(pkg)
    End Sub

    Private Function Ctl(ByVal name As String) As Object
        Return form.Controls(name)
    End Function

    ' Answers the next dialog: a file dialog gets the path typed in and confirmed, or is
    ' cancelled for Nothing; a message box's text goes into said and the box is closed.
    Private Sub Answer(ByVal file As String)
        ' The answer must be armed before the click, because the click blocks inside the modal
        ' dialog; the timer polls every 100 ms until a form other than Form1 is open.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f IsNot Form1)
                If dialog Is Nothing Then Exit Sub
                t.Stop()
                ' A dialog whose type has a private msgbox_text field is treated as a message box;
                ' any other dialog is handled as a file dialog.
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then
                    said = text.GetValue(dialog)
                    dialog.Close()
                ElseIf file Is Nothing Then
                    dialog.CancelButton.PerformClick()
                Else
                    ' The first editable combo box is taken as the file name box.
                    dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                    dialog.AcceptButton.PerformClick()
                End If
            End Sub
        t.Start()
    End Sub

    Private Sub Browse(ByVal file As String)
        Answer(file)
        Ctl("btnBrowse").PerformClick()
    End Sub

    ' Clicks Start and saves the .pkg where the save dialog is told; returns the files in it by
    ' path, or Nothing when no .pkg was saved.
    Private Function Start() As Dictionary(Of String, String)
        ' Deleting first makes the File.Exists check below reflect only this click, not a package
        ' left by an earlier Start.
        File.Delete(pkg)
        Answer(pkg)
        Ctl("btnStart").PerformClick()
        If Not File.Exists(pkg) Then Return Nothing
        Using zip As ZipArchive = ZipFile.OpenRead(pkg)
            ' Keys are zip entry paths with forward slashes and the game ID folder first, e.g.
            ' "DOOM00000/PARAM.SFO"; values are Latin-1 strings, so byte positions equal character
            ' positions.
            Return zip.Entries.ToDictionary(Function(e) e.FullName,
                                            Function(e)
                                                Using data As New MemoryStream
                                                    e.Open().CopyTo(data)
                                                    Return Latin1.GetString(data.ToArray())
                                                End Using
                                            End Function)
        End Using
    End Function

    <Fact>
    Public Sub ProgramStartOpensForm1WithItsResources()
        ' The application object is created by reflection and held as Object, so Run is late
        ' bound; Run blocks until the form it opens is closed by the timer.
        Dim app As Object = Activator.CreateInstance(GetType(Form1).Assembly.GetType("DOS2PS3.My.MyApplication"))
        Dim seen As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                ' The test's own form is already open, so only a second Form1 counts as the one
                ' Run started.
                Dim main As Form1 = Application.OpenForms.OfType(Of Form1)().FirstOrDefault(Function(f) f IsNot form)
                If main Is Nothing Then Exit Sub
                t.Stop()
                seen = main.Controls("picPrev").BackgroundImage.Size.ToString() & main.Controls("picCrunch").BackgroundImage.Size.ToString() & main.Icon.Size.ToString()
                main.Close()
            End Sub
        t.Start()
        app.Run(New String() {})
        ' These are the expected sizes of the preview image, the second picture and the window
        ' icon.
        Assert.Equal(New Size(320, 176).ToString() & New Size(143, 74).ToString() & New Size(16, 16).ToString(), seen)
    End Sub

    ''' <summary>
    ''' The game ID is the title padded with zeros or cut to 9 characters: DOOM becomes DOOM plus
    ''' 00000, and WOLFENSTEIN becomes WOLFENSTE.
    ''' </summary>
    <Theory>
    <InlineData("DOOM", "DOOM00000")>
    <InlineData("WOLFENSTEIN", "WOLFENSTE")>
    <InlineData("NINECHARS", "NINECHARS")>
    Public Sub BrowseFillsTitleExeAndGameID(ByVal name As String, ByVal id As String)
        Dim picked As String = Path.Combine(game, name & ".EXE")
        File.WriteAllText(picked, "game")
        Browse(picked)
        Assert.Equal({name, picked, id}, {Ctl("txtTitle").Text, Ctl("txtExe").Text, Ctl("txtGameID").Text})
    End Sub

    <Fact>
    Public Sub StartIsEnabledOnlyWithAnExistingExeAndATitle()
        ' Setting only the exe path leaves Start disabled; it needs a title too, and it is
        ' disabled again once the path points at a missing file.
        Ctl("txtExe").Text = exe
        Assert.False(Ctl("btnStart").Enabled)
        Ctl("txtTitle").Text = "Doom"
        Assert.True(Ctl("btnStart").Enabled)
        Ctl("txtExe").Text = exe & ".gone"
        Assert.False(Ctl("btnStart").Enabled)
    End Sub

    <Fact>
    Public Sub ChangeIconShowsAndPacksTheChosenPngAndCancelRestoresTheDefault()
        Dim png As String = Path.Combine(game, "icon.png")
        Using icon As New Bitmap(10, 10)
            icon.Save(png, Imaging.ImageFormat.Png)
        End Using
        ' Checking the box opens the file dialog at once, so the answer is armed before it.
        Answer(png)
        Ctl("chkIcon").Checked = True
        Assert.Equal(New Size(10, 10), Ctl("picPrev").BackgroundImage.Size)
        Browse(exe)
        Using packed As New Bitmap(New MemoryStream(Latin1.GetBytes(Start()("DOOM00000/ICON0.PNG"))))
            Assert.Equal(New Size(10, 10), packed.Size)
        End Using
        Ctl("chkIcon").Checked = False
        ' Cancelling the dialog unchecks the box again and puts the 320x176 default image back in
        ' the preview.
        Answer(Nothing)
        Ctl("chkIcon").Checked = True
        Assert.False(Ctl("chkIcon").Checked)
        Assert.Equal(New Size(320, 176), Ctl("picPrev").BackgroundImage.Size)
    End Sub

    <Theory>
    <InlineData("chkBinds", "mapper-0.74.map")>
    <InlineData("chkOptions", "dosbox-0.74.conf")>
    Public Sub EditedTempFileReachesThePackageAndUncheckingDeletesIt(ByVal box As String, ByVal name As String)
        ' Checking the box makes this temp file, which the test then edits so it can find the edit
        ' in the package.
        Dim temp As String = Path.GetTempPath() & name
        Ctl(box).Checked = True
        File.AppendAllText(temp, vbNewLine & "# edited")
        Browse(exe)
        Assert.Contains("# edited", Start()("DOOM00000/USRDIR/.dosbox/" & name))
        Ctl(box).Checked = False
        Assert.False(File.Exists(temp))
    End Sub

    <Theory>
    <InlineData("chkBinds", "mapper-0.74.map")>
    <InlineData("chkOptions", "dosbox-0.74.conf")>
    Public Sub StartWithTheTempFileGoneSaysFileNotFound(ByVal box As String, ByVal name As String)
        Ctl(box).Checked = True
        ' With the temp file removed after checking, Start must stop with a message naming the
        ' full path and save nothing.
        File.Delete(Path.GetTempPath() & name)
        Browse(exe)
        Assert.Null(Start())
        Assert.Equal("File not found: " & Path.GetTempPath() & name, said)
    End Sub

    <Fact>
    Public Sub ChangeGameIDUsesTheTypedIDAndRejectsOneNot9Long()
        Browse(exe)
        Ctl("chkGameID").Checked = True
        Assert.True(Ctl("txtGameID").Enabled)
        Ctl("txtGameID").Text = "DOOM"
        ' Removing any old work folder first lets the assert below show that a rejected ID creates
        ' no work folder.
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Assert.Null(Start())
        Assert.Equal("Invalid Game ID! Must be exactly 9 characters", said)
        Assert.False(Directory.Exists(work))
        Ctl("txtGameID").Text = "GAME00001"
        Assert.True(Start().ContainsKey("GAME00001/PARAM.SFO"))
    End Sub

    ' The title field is 128 bytes: a short title padded with nulls, a long one cut to 127 and a
    ' null. The ID (9 and 7 nulls) and version ("01.00" and 3 nulls) follow it.
    <Theory>
    <InlineData(4)>
    <InlineData(130)>
    Public Sub StartPacksTheGameAndSavesThePkg(ByVal length As Integer)
        Dim title As String = New String("T"c, length)
        File.WriteAllText(Path.Combine(game, "DOOM.WAD"), "levels")
        Browse(exe)
        Ctl("txtTitle").Text = title
        Dim packed As Dictionary(Of String, String) = Start()
        Assert.False(Directory.Exists(work))
        Assert.Equal("levels", packed("DOOM00000/USRDIR/DOOM.WAD"))
        Assert.StartsWith("Stand-in for EBOOT.BIN", packed("DOOM00000/USRDIR/EBOOT.BIN"))
        Assert.Contains("key_esc", packed("DOOM00000/USRDIR/.dosbox/mapper-0.74.map"))
        Assert.EndsWith("[autoexec]" & vbLf & vbNewLine & "mount c /dev_hdd0/game/DOOM00000/USRDIR/" & vbNewLine & "c:\" & vbNewLine & "DOOM.EXE", packed("DOOM00000/USRDIR/.dosbox/dosbox-0.74.conf"))
        Using icon As New Bitmap(New MemoryStream(Latin1.GetBytes(packed("DOOM00000/ICON0.PNG"))))
            Assert.Equal(New Size(320, 176), icon.Size)
        End Using
        ' Where the template's index puts TITLE's data: data table start + the 10th entry's offset.
        Dim sfo As String = packed("DOOM00000/PARAM.SFO")
        Dim bytes As Byte() = Latin1.GetBytes(sfo)
        ' Bytes 12-15 of the SFO hold the data table start. Index entries start at byte 20 and are
        ' 16 bytes each, with the data offset at +12, so the tenth entry's offset is at 20 + 144 +
        ' 12 = 176.
        Dim at As Integer = BitConverter.ToInt32(bytes, 12) + BitConverter.ToInt32(bytes, 20 + 9 * 16 + 12)
        ' For length 4 the title field is 4 T's and 124 nulls; for length 130 it is 127 T's and
        ' one null. Substring runs to the end, so ID and version must be the last data in the
        ' file.
        Assert.Equal(Strings.Left(title, 127).PadRight(128, ChrW(0)) & "DOOM00000" & New String(ChrW(0), 7) & "01.00" & New String(ChrW(0), 3), sfo.Substring(at))
    End Sub
End Class
