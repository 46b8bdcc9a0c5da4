' Stand-in for psn_package_npdrm.exe, the packer that turns a package folder into a .pkg. Run in
' the work folder as: psn_package_npdrm.exe config.conf "<ID>". It reads Content-ID from
' config.conf and zips the folder named by the second argument into <Content-ID>.pkg in the
' working folder. Like the real packer, it needs its keys, app-priv-341 and app-priv-355, in
' $HOME/.ps3; they are only looked for, and nothing is signed or encrypted.
Imports System.IO
Imports System.IO.Compression

Module Program
    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 OrElse Not File.Exists(args(0)) OrElse Not Directory.Exists(args(1)) Then
            Console.Error.WriteLine("psn_package_npdrm: config file or package folder not found")
            Return 1
        End If
        Dim keys As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".ps3")
        If Not File.Exists(Path.Combine(keys, "app-priv-341")) OrElse Not File.Exists(Path.Combine(keys, "app-priv-355")) Then
            Console.Error.WriteLine("psn_package_npdrm: keys not found in " & keys)
            Return 1
        End If
        Dim contentid As String = Nothing
        For Each line As String In File.ReadAllLines(args(0))
            Dim parts As String() = line.Split("="c)
            If parts.Length = 2 AndAlso parts(0).Trim() = "Content-ID" Then contentid = parts(1).Trim()
        Next
        If contentid Is Nothing Then
            Console.Error.WriteLine("psn_package_npdrm: no Content-ID in " & args(0))
            Return 1
        End If
        ZipFile.CreateFromDirectory(args(1), contentid & ".pkg", CompressionLevel.Optimal, True)
        Console.WriteLine("Created " & contentid & ".pkg")
        Return 0
    End Function
End Module
