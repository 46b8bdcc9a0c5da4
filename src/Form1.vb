Imports System.IO
Imports System.Text

Public Class Form1
    Private Sub MakeGame()
        ' The ID is also the package folder name, the mount path and part of the content ID.
        If txtGameID.Text.Length <> 9 Then
            MsgBox("Invalid Game ID! Must be exactly 9 characters", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim gameid As String = txtGameID.Text

        Dim config, contentid, randnums As String
        Dim randgen As Random, i As Integer
        Dim workpath As String

        workpath = Path.GetTempPath & "DOStoPS3_" & DateTime.Now.ToString("M-d-yy")
        ' The work folder is named by date, so a same-day rerun would reuse it. Clearing it first
        ' drops leftovers from that earlier build.
        If FileIO.FileSystem.DirectoryExists(workpath) Then FileIO.FileSystem.DeleteDirectory(workpath, FileIO.DeleteDirectoryOption.DeleteAllContents)

        FileIO.FileSystem.CreateDirectory(workpath & "\" & gameid & "\USRDIR\.dosbox")

        'Extract EBOOT
        ResourceSave(My.Resources.EBOOT, workpath & "\" & gameid & "\USRDIR\EBOOT.BIN")

        'Create mapper-0.74.map
        If chkBinds.Checked = False Then
            My.Computer.FileSystem.WriteAllText(workpath & "\" & gameid & "\USRDIR\.dosbox\mapper-0.74.map", My.Resources.mapper_0_74, False)
        Else
            ' This file comes from chkBinds_CheckedChanged. Leaving here, like the other early
            ' exits, skips the cleanup at the end.
            If FileIO.FileSystem.FileExists(Path.GetTempPath & "mapper-0.74.map") Then
                FileIO.FileSystem.CopyFile(Path.GetTempPath & "mapper-0.74.map", workpath & "\" & gameid & "\USRDIR\.dosbox\mapper-0.74.map", True)
            Else
                MsgBox("File not found: " & Path.GetTempPath & "mapper-0.74.map", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        'Extract ICON0.PNG
        If chkIcon.Checked = False Then
            My.Resources.ICON0.Save(Path.Combine(workpath, gameid, "ICON0.PNG"))
        Else
            picPrev.BackgroundImage.Save(Path.Combine(workpath, gameid, "ICON0.PNG"))
        End If

        'Extract others
        ResourceSave(My.Resources.cyggcc_s_1, workpath & "\cyggcc_s-1.dll")
        ResourceSave(My.Resources.cygwin1, workpath & "\cygwin1.dll")
        ResourceSave(My.Resources.cygz, workpath & "\cygz.dll")
        ResourceSave(My.Resources.libeay32, workpath & "\libeay32.dll")
        ResourceSave(My.Resources.zlib1, workpath & "\zlib1.dll")
        ResourceSave(My.Resources.psn_package_npdrm, workpath & "\psn_package_npdrm.exe")
        ResourceSave(My.Resources.app_priv_341, workpath & "\.ps3\app-priv-341")
        ResourceSave(My.Resources.app_priv_355, workpath & "\.ps3\app-priv-355")

        'Create PARAM.sfo
        Dim Title As String = txtTitle.Text
        ' The title field is always 128 characters: a long title is cut to 127 plus one null, and
        ' a short one gets 128 minus its length nulls (for example, "Doom" gets 124).
        If Title.Length > 127 Then
            Title = Strings.Left(Title, 127) & ChrW(0)
        Else
            For i = 0 To 127 - Title.Length
                Title = Title + ChrW(0)
            Next
        End If
        ' Fixed widths: 128-byte title, 9-character ID plus 7 nulls (16 bytes), then "01.00" plus
        ' 2 nulls and the array's spare last byte (8 bytes). ASCII turns any non-ASCII character
        ' into '?', so each character stays one byte and the widths hold.
        Dim TitleID As Byte() = Encoding.ASCII.GetBytes(Title & gameid & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(0) & "01.00" & ChrW(0) & ChrW(0))
        Dim PSPParam As Byte() = New Byte(My.Resources.PARAM.Length + TitleID.Length) {}
        My.Resources.PARAM.CopyTo(PSPParam, 0)
        ' The title fields go right after the PARAM template bytes.
        TitleID.CopyTo(PSPParam, My.Resources.PARAM.Length)
        ResourceSave(PSPParam, workpath & "\" & gameid & "\PARAM.SFO")

        'Create dosbox.conf
        If chkOptions.Checked = False Then
            ' The added lines mount the install folder as C:, switch to it and run the exe. The
            ' path uses the ID, so it must match the package folder.
            FileIO.FileSystem.WriteAllText(workpath & "\" & gameid & "\USRDIR\.dosbox\dosbox-0.74.conf", ResourceRead(My.Resources.dosbox_0_74) & vbNewLine & "mount c /dev_hdd0/game/" & gameid & "/USRDIR/" & vbNewLine & "c:\" & vbNewLine & Path.GetFileName(txtExe.Text), False)
        Else
            If FileIO.FileSystem.FileExists(Path.GetTempPath & "dosbox-0.74.conf") Then
                Dim dosconf As String = FileIO.FileSystem.ReadAllText(Path.GetTempPath & "dosbox-0.74.conf")
                dosconf = dosconf + vbNewLine + "mount c /dev_hdd0/game/" + gameid + "/USRDIR/" + vbNewLine + "c:\" + vbNewLine + Path.GetFileName(txtExe.Text)
                FileIO.FileSystem.WriteAllText(workpath & "\" & gameid & "\USRDIR\.dosbox\dosbox-0.74.conf", dosconf, False)
            Else
                MsgBox("File not found: " & Path.GetTempPath & "dosbox-0.74.conf", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        'Extract the EXE
        FileIO.FileSystem.CopyDirectory(Path.GetDirectoryName(txtExe.Text), workpath & "\" & gameid & "\USRDIR", True)

        randgen = New Random
        randnums = ""
        ' Makes 16 digits, throwing away every other draw. Next(0, 9) returns 0 to 8, so a 9 never
        ' appears. Example content ID: "UP0001-ABCDE1234_00-" plus 16 digits, 36 characters in
        ' all.
        For x As Integer = 0 To 15
            randgen.Next(0, 9)
            randnums &= randgen.Next(0, 9)
        Next
        contentid = "UP0001-" & gameid & "_00-" & randnums

        'Create config.conf
        config = vbNewLine & "Content-ID = " & contentid & vbNewLine & "k_licensee = 0x00000000000000000000000000000000" & vbNewLine & "DRM_Type = Free" & vbNewLine & "Content_Type = Game_Exec" & vbNewLine & "PackageVersion = 01.00" & vbNewLine
        FileIO.FileSystem.WriteAllText(workpath & "\config.conf", config, False)

        ' The child process inherits this environment because UseShellExecute is False.
        System.Environment.SetEnvironmentVariable("HOME", workpath)
        Dim CrunchHD As New Process
        CrunchHD.StartInfo.FileName = workpath & "\psn_package_npdrm.exe"
        CrunchHD.StartInfo.Arguments = "config.conf " & Chr(34) & gameid & Chr(34)
        CrunchHD.StartInfo.UseShellExecute = False
        ' config.conf and the ID folder are given as relative paths, so they resolve against this
        ' folder.
        CrunchHD.StartInfo.WorkingDirectory = workpath
        CrunchHD.Start()
        CrunchHD.WaitForExit()

        ' The exit code is not checked. Whether the expected .pkg file exists is the only sign of
        ' success.
        Dim pkgfile As String = workpath & "\" & contentid & ".pkg"
        If My.Computer.FileSystem.FileExists(pkgfile) Then
            Dim dialog As New SaveFileDialog
            With dialog
                .Title = "Successfully built! Where would you like to save the pkg?"
                .Filter = "Package|*.pkg"
                .FileName = txtTitle.Text & ".pkg"
                .InitialDirectory = Application.StartupPath
                If .ShowDialog() = DialogResult.OK AndAlso .FileName <> "" Then
                    ' If the move is cancelled, the package stays in the work folder and is
                    ' deleted below.
                    FileIO.FileSystem.MoveFile(pkgfile, .FileName, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                End If
            End With
        Else
            MsgBox("Failed", MsgBoxStyle.Critical)
        End If

        If FileIO.FileSystem.DirectoryExists(workpath) Then FileIO.FileSystem.DeleteDirectory(workpath, FileIO.DeleteDirectoryOption.DeleteAllContents)
    End Sub

    ''' <summary>
    ''' Creates the parent folder if needed and overwrites any existing file.
    ''' </summary>
    Private Sub ResourceSave(ByVal Resource As Byte(), ByVal Location As String)
        If FileIO.FileSystem.DirectoryExists(Path.GetDirectoryName(Location)) = False Then FileIO.FileSystem.CreateDirectory(Path.GetDirectoryName(Location))
        Dim tmpstream As New FileStream(Location, FileMode.Create)
        tmpstream.Write(Resource, 0, Resource.Length)
        tmpstream.Close()
    End Sub

    Private Function ResourceRead(ByVal Resource As Byte()) As String
        Return Encoding.UTF8.GetString(Resource)
    End Function

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim dialog As New OpenFileDialog
        With dialog
            .InitialDirectory = Application.StartupPath
            .Filter = "Executable|*.exe"
            .ShowDialog()
            If .FileName <> "" Then
                Dim GameTitle As String = Path.GetFileNameWithoutExtension(.FileName)
                txtTitle.Text = GameTitle
                txtExe.Text = .FileName
                ' The ID comes from the exe name, cut or padded with '0' to 9 characters (for
                ' example, "DOOM" becomes "DOOM00000").
                If Len(GameTitle) > 9 Then
                    GameTitle = Strings.Left(GameTitle, 9)
                ElseIf Len(GameTitle) = 9 Then
                    txtGameID.Text = GameTitle
                Else
                    For i As Integer = 1 To 9 - Len(GameTitle)
                        GameTitle += "0"
                    Next
                End If
                txtGameID.Text = GameTitle
            End If
        End With
    End Sub

    Private Sub txtExe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExe.TextChanged
        CheckEnable()
    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        CheckEnable()
    End Sub

    ''' <summary>
    ''' Only the exe and the title are checked here. The ID length is checked when the build starts.
    ''' </summary>
    Private Sub CheckEnable()
        If FileIO.FileSystem.FileExists(txtExe.Text) And txtTitle.Text <> "" Then
            btnStart.Enabled = True
        Else
            btnStart.Enabled = False
        End If
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        MakeGame()
    End Sub

    Private Sub chkIcon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIcon.CheckedChanged
        If chkIcon.Checked Then
            Dim dialog As New OpenFileDialog
            With dialog
                .Title = "Select a PNG image for the icon"
                .Filter = "PNG Images|*.png"
                .InitialDirectory = Application.StartupPath
                .ShowDialog()
                If .FileName <> "" Then
                    ' A copy, so the PNG file is not kept locked; the image it replaces is freed.
                    Dim oldicon As Image = picPrev.BackgroundImage
                    Using png As New Bitmap(.FileName)
                        picPrev.BackgroundImage = New Bitmap(png)
                    End Using
                    oldicon.Dispose()
                Else
                    ' Unchecking runs this handler again, which restores the default icon.
                    chkIcon.Checked = False
                End If
            End With
        Else
            Dim oldicon As Image = picPrev.BackgroundImage
            picPrev.BackgroundImage = New Bitmap(My.Resources.ICON0)
            oldicon.Dispose()
        End If
    End Sub

    Private Sub lblLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        Process.Start("http://www.zennovex.tk/")
    End Sub

    Private Sub picCrunch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCrunch.Click
        Process.Start("http://www.ps3crunch.net/")
    End Sub

    Private Sub chkGameID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGameID.CheckedChanged
        If chkGameID.Checked Then
            txtGameID.Enabled = True
        Else
            txtGameID.Enabled = False
        End If
    End Sub

    Private Sub chkOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOptions.CheckedChanged
        If chkOptions.Checked Then
            ' MakeGame reads this same temp file, so edits must be saved before Start. Unchecking
            ' deletes them.
            FileIO.FileSystem.WriteAllBytes(Path.GetTempPath & "dosbox-0.74.conf", My.Resources.dosbox_0_74, False)
            Process.Start("notepad.exe", Chr(34) + Path.GetTempPath & "dosbox-0.74.conf" + Chr(34))
        Else
            If FileIO.FileSystem.FileExists(Path.GetTempPath & "dosbox-0.74.conf") Then FileIO.FileSystem.DeleteFile(Path.GetTempPath & "dosbox-0.74.conf")
        End If
    End Sub

    Private Sub chkBinds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBinds.CheckedChanged
        If chkBinds.Checked Then
            ' MakeGame copies this temp file when the box is checked. Unchecking deletes it.
            FileIO.FileSystem.WriteAllText(Path.GetTempPath & "mapper-0.74.map", My.Resources.mapper_0_74, False)
            Process.Start("wordpad.exe", Chr(34) + Path.GetTempPath + "mapper-0.74.map" + Chr(34))
        Else
            If FileIO.FileSystem.FileExists(Path.GetTempPath + "mapper-0.74.map") Then FileIO.FileSystem.DeleteFile(Path.GetTempPath + "mapper-0.74.map")
        End If
    End Sub
End Class
