Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text

''' <summary>
''' Stand-in for the servers X10Receiver.NET talks to (updates, plugins, definition lists,
''' uploads). It listens on 127.0.0.1 only and is reached through http_proxy, so the program's
''' URLs stay as they are; the host name is ignored and every answer comes from the folder it is
''' given:
'''   plugins/update.php                        the folder's files with their file versions
'''   plugins/filefromid.calculate.php?PluginID  the plugin DLL whose plugin has that ID, else "unknown"
'''   plugins/requireddlls.calculate.php?ForDLL  the folder's plugin DLLs that DLL references, else "none"
'''   plugins/NAME                               the file NAME of the folder
'''   deflists/list.php                          the names of deflists/*.x10Rec, one a line
'''   deflists/NAME                              the file deflists/NAME
'''   POST multipart/form-data                   stores the file in the folder, answers "uploaded"
''' Start: X10Server.exe FOLDER [PORT]  (port 8010 by default)
''' </summary>
Public Class Server
    Private ReadOnly Folder As String
    Private ReadOnly Listener As TcpListener

    Public Shared Sub Main(ByVal Args() As String)
        Dim Port As Integer = If(Args.Length > 1, CInt(Args(1)), 8010)
        Console.WriteLine("X10Server: " & Path.GetFullPath(Args(0)) & " on 127.0.0.1:" & Port)
        Call New Server(Args(0), Port).Run()
    End Sub

    Public Sub New(ByVal Folder As String, ByVal Port As Integer)
        Me.Folder = Path.GetFullPath(Folder)
        Listener = New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
    End Sub

    Public Sub Run()
        Do
            Using Client = Listener.AcceptTcpClient(), Stream = Client.GetStream()
                Try
                    Handle(Stream)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Handle(ByVal Stream As NetworkStream)
        Dim Head = ReadHead(Stream)
        Dim Lines = Head.Split({vbCrLf}, StringSplitOptions.None)
        Dim RequestLine = Lines(0).Split(" "c)
        Dim Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each Line In Lines.Skip(1).Where(Function(l) l.Contains(":"))
            Headers(Line.Substring(0, Line.IndexOf(":"))) = Line.Substring(Line.IndexOf(":") + 1).Trim()
        Next
        Dim Target = New Uri(New Uri("http://server/"), RequestLine(1))
        Console.WriteLine(RequestLine(0) & " " & Target.PathAndQuery)
        If RequestLine(0) = "POST" Then
            If Headers.ContainsKey("Expect") Then Send(Stream, Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf))
            Dim Body(CInt(Headers("Content-Length")) - 1) As Byte
            Dim Read As Integer = 0
            While Read < Body.Length
                Read += Stream.Read(Body, Read, Body.Length - Read)
            End While
            Answer(Stream, 200, Encoding.UTF8.GetBytes(Upload(Headers("Content-Type"), Body)))
            Exit Sub
        End If
        Dim Query = Target.Query.TrimStart("?"c).Split("&"c).Where(Function(p) p.Contains("=")).ToDictionary(Function(p) p.Substring(0, p.IndexOf("=")), Function(p) Uri.UnescapeDataString(p.Substring(p.IndexOf("=") + 1)))
        Dim Name = Uri.UnescapeDataString(Target.AbsolutePath)
        Select Case Name
            Case "/plugins/update.php"
                Answer(Stream, 200, Encoding.UTF8.GetBytes(UpdateList()))
            Case "/plugins/filefromid.calculate.php"
                Answer(Stream, 200, Encoding.UTF8.GetBytes(FileFromID(CInt(Query("PluginID")))))
            Case "/plugins/requireddlls.calculate.php"
                Answer(Stream, 200, Encoding.UTF8.GetBytes(RequiredDlls(Query("ForDLL"))))
            Case "/deflists/list.php"
                Answer(Stream, 200, Encoding.UTF8.GetBytes(String.Join(vbCrLf, Directory.GetFiles(Path.Combine(Folder, "deflists"), "*.x10Rec").Select(AddressOf Path.GetFileName))))
            Case Else
                Dim File As String = Nothing
                If Name.StartsWith("/plugins/") Then File = Path.Combine(Folder, Path.GetFileName(Name))
                If Name.StartsWith("/deflists/") Then File = Path.Combine(Folder, "deflists", Path.GetFileName(Name))
                If File IsNot Nothing AndAlso IO.File.Exists(File) Then
                    Answer(Stream, 200, IO.File.ReadAllBytes(File))
                Else
                    Answer(Stream, 404, Encoding.UTF8.GetBytes("not found"))
                End If
        End Select
    End Sub

    Private Function UpdateList() As String
        Dim List As New StringBuilder("<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<Files>" & vbCrLf)
        For Each File In Directory.GetFiles(Folder)
            Dim Version = FileVersionInfo.GetVersionInfo(File)
            List.AppendFormat("<File Filename=""{0}"" Major=""{1}"" Minor=""{2}"" Build=""{3}"" Private=""{4}"" />" & vbCrLf, System.Security.SecurityElement.Escape(Path.GetFileName(File)), Version.FileMajorPart, Version.FileMinorPart, Version.FileBuildPart, Version.FilePrivatePart)
        Next
        Return List.Append("</Files>").ToString
    End Function

    ''' <summary>Loads each DLL of the folder and asks its plugins for their IDs.</summary>
    Private Function FileFromID(ByVal PluginID As Integer) As String
        For Each File In Directory.GetFiles(Folder, "*.dll")
            Try
                For Each PluginClass In Assembly.Load(IO.File.ReadAllBytes(File)).GetTypes().Where(Function(t) GetType(X10Interfaces.IPlugin).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso Not t.IsInterface)
                    If CType(Activator.CreateInstance(PluginClass), X10Interfaces.IPlugin).PluginID = PluginID Then Return Path.GetFileName(File)
                Next
            Catch ex As Exception
                Console.WriteLine(Path.GetFileName(File) & ": " & ex.Message)
            End Try
        Next
        Return "unknown"
    End Function

    Private Function RequiredDlls(ByVal ForDll As String) As String
        Dim File = Path.Combine(Folder, Path.GetFileName(ForDll))
        If Not IO.File.Exists(File) Then Return "none"
        ' X10Interfaces.dll is the program's own file beside the exe, not a file of the Plugins folder.
        Dim Present = Directory.GetFiles(Folder, "*.dll").Select(AddressOf Path.GetFileName).Where(Function(n) n <> "X10Interfaces.dll")
        Dim Needed = Assembly.Load(IO.File.ReadAllBytes(File)).GetReferencedAssemblies().Select(Function(a) a.Name & ".dll").Where(Function(n) Present.Contains(n, StringComparer.OrdinalIgnoreCase)).ToArray
        Return If(Needed.Length = 0, "none", String.Join(",", Needed))
    End Function

    ''' <summary>Stores the file of a multipart/form-data body in the folder.</summary>
    Private Function Upload(ByVal ContentType As String, ByVal Body() As Byte) As String
        Dim Boundary = "--" & ContentType.Substring(ContentType.IndexOf("boundary=") + 9).Trim(""""c)
        ' Latin-1 gives one character a byte, so positions in Text are positions in Body.
        Dim Text = Encoding.GetEncoding(28591).GetString(Body)
        Dim HeaderEnd = Text.IndexOf(vbCrLf & vbCrLf)
        Dim NameAt = Text.IndexOf("filename=""")
        If HeaderEnd < 0 OrElse NameAt < 0 OrElse NameAt > HeaderEnd Then Return "error"
        Dim Name = Path.GetFileName(Encoding.UTF8.GetString(Body, NameAt + 10, Text.IndexOf("""", NameAt + 10) - NameAt - 10))
        If Name = "" Then Return "error"
        ' The part's bytes are stored as they were sent.
        Dim ContentEnd = Text.LastIndexOf(vbCrLf & Boundary)
        If ContentEnd < HeaderEnd + 4 Then Return "error"
        IO.File.WriteAllBytes(Path.Combine(Folder, Name), Body.Skip(HeaderEnd + 4).Take(ContentEnd - HeaderEnd - 4).ToArray)
        Return "uploaded"
    End Function

    Private Shared Function ReadHead(ByVal Stream As NetworkStream) As String
        Dim Head As New List(Of Byte)
        Do
            Dim Value = Stream.ReadByte()
            If Value < 0 Then Exit Do
            Head.Add(CByte(Value))
        Loop Until Head.Count >= 4 AndAlso Head(Head.Count - 1) = 10 AndAlso Head(Head.Count - 2) = 13 AndAlso Head(Head.Count - 3) = 10 AndAlso Head(Head.Count - 4) = 13
        Return Encoding.ASCII.GetString(Head.ToArray)
    End Function

    Private Shared Sub Answer(ByVal Stream As NetworkStream, ByVal Status As Integer, ByVal Content() As Byte)
        Send(Stream, Encoding.ASCII.GetBytes("HTTP/1.1 " & Status & If(Status = 200, " OK", " Not Found") & vbCrLf & "Content-Length: " & Content.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf))
        Send(Stream, Content)
    End Sub

    Private Shared Sub Send(ByVal Stream As NetworkStream, ByVal Data() As Byte)
        Stream.Write(Data, 0, Data.Length)
    End Sub
End Class
