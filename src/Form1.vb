''' <summary>
''' Runs a self-updater. On load it reads a line-based list from DownloadURL and keeps each entry
''' whose path stays under the startup folder, skipping any whose line is already in the local
''' Updates file and creating its folder. Button2 starts a timer chain: Timer1 calls Download,
''' Timer3 starts an async WebClient download, OnFileDownloadCompleted reacts, then Timer2
''' re-enables Timer1. FileIndex steps down from the last entry to zero along the way. After the
''' final success the whole server list is written to the Updates file and Timer4 starts the main
''' executable and exits.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Relative entries still to download, each "path,rest" with a leading "/" after the first
    ''' character of the server line is dropped, for example "/data/a.dll,123".
    ''' </summary>
    Dim Files As New List(Of String)
    ''' <summary>
    ''' Untyped index into Files, counted down from Files.Count - 1 to 0. It stays unset if the list
    ''' request in Form1_Load throws.
    ''' </summary>
    Public FileIndex
    ''' <summary>
    ''' Every non-empty server line rebuilt as "." plus the entry. It is written to VerFile only
    ''' after the last download succeeds.
    ''' </summary>
    Dim ServerList As String = ""
    ''' <summary>
    ''' File name under the startup folder that records the server lines from the last complete
    ''' update.
    ''' </summary>
    Dim VerFile As String = "Updates"

    ''' <summary>
    ''' Field initializers run when Form1 is built, so Launch.CommandVars must already hold at least
    ''' three "|"-separated parts or construction throws.
    ''' </summary>
    Public DownloadURL = Launch.CommandVars.split("|"c)(2)
    Private NameOfMainEXE = Launch.CommandVars.split("|"c)(1)

    ''' <summary>
    ''' Shifts every control in Panel1 by lowering its ZipStop by 400 and calling StartMoving, then
    ''' adds a new startfinish 100 pixels beyond Panel1's right edge.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        'FOR TEST ONLY ON MY LAB

        For Each c As Control In Panel1.Controls

            Dim zf As startfinish = CType(c, startfinish)
            zf.ZipStop -= 400
            zf.StartMoving()
        Next

        '/////////////////////////////
        Dim fz As New startfinish
        fz.Location = New Point(Panel1.Width + 100, 10)
        fz.ZipStop = StopPoint
        fz.ZipTimeout = 1
        Panel1.Controls.Add(fz)
        ZipCount += 1
    End Sub
    ''' <summary>
    ''' Adds the first card, then centres the labels and controls and builds Files before the user
    ''' can press Button2.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        For Each c As Control In Panel1.Controls

            Dim zf As startfinish = CType(c, startfinish)
            zf.ZipStop -= 400
            zf.StartMoving()
        Next

        '/////////////////////////////
        Dim fz As New startfinish
        fz.Location = New Point(Panel1.Width + 100, 10)
        fz.ZipStop = StopPoint
        fz.ZipTimeout = 1
        Panel1.Controls.Add(fz)
        fz.Label1.Text = "Download Updates"
        fz.Label1.Location = New Point((fz.Panel1.Width / 2) - (fz.Label1.Width / 2), fz.Label1.Location.Y)
        ZipCount += 1
        '///////////////////////////////////////////////////
        Label2.Location = New Point((Me.Width / 2) - (Label2.Width / 2), Label2.Location.Y)
        Button2.Location = New Point((Me.Width / 2) - (Button2.Width / 2), Button2.Location.Y)
        ProgressBar1.Location = New Point((Me.Width / 2) - (ProgressBar1.Width / 2), ProgressBar1.Location.Y)
        Try
            Dim Req As System.Net.HttpWebRequest
            Dim Resp As System.Net.WebResponse
            ' Any failure from the request to the end of the stream reading goes to the single
            ' Catch. There it only shows a message, so Files may be left partly filled.
            Req = DirectCast(System.Net.WebRequest.Create(DownloadURL), System.Net.HttpWebRequest)
            Resp = Req.GetResponse()

            Dim sPage As String = ""
            Dim result As String
            Using sr As System.IO.StreamReader = New System.IO.StreamReader(Resp.GetResponseStream())
                While Not sr.EndOfStream
                    sPage = sr.ReadLine()

                    If Not String.IsNullOrEmpty(sPage) Then
                        ' Drops the first character of the line, so "./data/a.dll,123" becomes
                        ' "/data/a.dll,123".
                        result = sPage.Substring(1)
                        ServerList &= "." & result & vbNewLine
                        ' The entry naming the hard-coded list file is never downloaded, though it
                        ' still goes into ServerList.
                        If Not result.Contains("FileUpdates371.php") AndAlso IsUnderStartupPath(result) Then
                            Files.Add(result)
                            If Not result Is Nothing Then
                                ' Creates the folder part of the path before the download needs
                                ' it, for example "/data" from "/data/a.dll,123".
                                CheckDir(result.Split(",")(0).Substring(0, result.Split(",")(0).LastIndexOf("/")))
                            End If
                        End If
                    End If
                End While
                If My.Computer.FileSystem.FileExists(System.Windows.Forms.Application.StartupPath & "\" & VerFile) Then
                    Using reader As New System.IO.StreamReader(System.Windows.Forms.Application.StartupPath & "\" & VerFile)
                        Do While (Not reader.EndOfStream)
                            sPage = reader.ReadLine()

                            If Not String.IsNullOrEmpty(sPage) Then
                                Dim result2 As String = sPage.Substring(1)

                                ' List.Remove drops only the first equal entry, so a line repeated
                                ' on the server stays in Files once per extra copy.
                                Files.Remove(result2)
                            End If

                        Loop
                    End Using
                End If
                ' Downloads start from the last entry and move toward index 0.
                FileIndex = Files.Count - 1
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Label1.Text = Files.Count & " Updates Available"
        Label1.Location = New Point((Me.Panel3.Width / 2) - (Label1.Width / 2), Label1.Location.Y)
    End Sub
    Private Sub PictureBox2_MouseEnter(sender As System.Object, e As System.EventArgs) Handles PictureBox2.MouseEnter
        CType(sender, PictureBox).Image = My.Resources.butonred
    End Sub

    Private Sub PictureBox2_MouseLeave(sender As System.Object, e As System.EventArgs) Handles PictureBox2.MouseLeave
        CType(sender, PictureBox).Image = My.Resources.butoff
    End Sub
    ''' <summary>
    ''' GetFullPath resolves "..", and both paths get a trailing "\" so that "C:\App2\x" does not
    ''' pass as being under "C:\App\". Any exception, such as a malformed path, yields False.
    ''' </summary>
    Private Function IsUnderStartupPath(ByVal relPath As String) As Boolean
        Try
            Dim baseDir As String = System.IO.Path.GetFullPath(Application.StartupPath).Replace("/", "\").TrimEnd("\"c) & "\"
            Dim full As String = System.IO.Path.GetFullPath(Application.StartupPath & relPath.Split(","c)(0).Replace("/", "\")).Replace("/", "\").TrimEnd("\"c) & "\"
            Return full.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub CheckDir(ByVal dir As String)
        If Not IsUnderStartupPath(dir) Then
            Exit Sub
        End If
        ' The path is appended straight to StartupPath, so dir must begin with "/" for the
        ' separator to appear.
        If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & dir.Replace("/", "\") & "\") = False Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & dir.Replace("/", "\") & "\")
        End If
    End Sub
    Sub Download()
        ' Shows the step number counted from the end. With 3 files, FileIndex 2 gives "file 1 of
        ' 3" and FileIndex 0 gives "3 of 3".
        Label2.Text = "Downloading file " & (Files.Count - FileIndex) & " of " & Files.Count
        Label2.Location = New Point((Me.Width / 2) - (Label2.Width / 2), Label2.Location.Y)


        '/////////////////////////////////////////////////////////////////////////////////
        For Each d As Control In Panel1.Controls
            ' Panel1 holds both card types, so each control is cast according to its actual type
            ' before it is shifted.
            If TypeOf d Is FileInfoPanel Then
                Dim fz As FileInfoPanel = CType(d, FileInfoPanel)
                fz.ZipStop -= 400
                fz.StartMoving()
            Else
                Dim fz As startfinish = CType(d, startfinish)
                fz.ZipStop -= 400
                fz.StartMoving()
            End If
        Next
        '/////////////////////////////
        Dim ff As New FileInfoPanel
        Dim str As String
        ff.Location = New Point(Panel1.Width + 100, 10)
        ff.ZipStop = StopPoint
        ff.Tag = FileIndex
        Dim rnd As New Random
        ' str keeps the leading "/". For "/data/a.dll" it becomes "/a.dll".
        str = Files(FileIndex).Split(",")(0).Substring(Files(FileIndex).Split(",")(0).LastIndexOf("/"))
        ff.PictureBox2.BackColor = Color.FromArgb(255, (rnd.Next(0, 255)), (rnd.Next(0, 255)), (rnd.Next(0, 255)))
        Try
            ' Strips the extension and slashes, so "/a.dll" becomes "a". With no dot, Substring
            ' gets -1 and throws, and the whole path without slashes is used instead.
            ff.Label1.Text = str.Substring(0, str.LastIndexOf(".")).Replace(".", "").Replace("/", "")
        Catch ex As Exception
            ff.Label1.Text = Files(FileIndex).Split(",")(0).Replace("/", "")
        End Try
        Try
            ' Takes the text after the last dot, for example "dll". With no dot, Substring(-1)
            ' throws and the label shows "Unknown".
            ff.Label2.Text = Files(FileIndex).Split(",")(0).Substring(Files(FileIndex).Split(",")(0).LastIndexOf(".")).Replace(".", "")
        Catch ex As Exception
            ff.Label2.Text = "Unknown"
        End Try

        ff.Label3.Text = ("Downloading")
        ff.Label3.ForeColor = Color.Red
        ff.Label3.Location = New Point((ff.Panel1.Width / 2) - (ff.Label3.Width / 2), ff.Label3.Location.Y)
        ff.ZipTimeout = 1
        Panel1.Controls.Add(ff)
        ZipCount = ZipCount + 1


        ' The download itself is started from Timer3's tick, not from Download.
        Timer3.Enabled = True

    End Sub
    Private Sub OnDownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        ' ProgressPercentage runs from 0 to 100, which matches the bar's range here.
        Me.ProgressBar1.Value = e.ProgressPercentage

    End Sub
    Private Sub OnFileDownloadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        ' Each download creates its own WebClient, so it is disposed as soon as it completes.
        CType(sender, System.Net.WebClient).Dispose()
        If e.Cancelled Then

        ElseIf e.Error IsNot Nothing Then
            ' After an error no timer is enabled, so the chain stops and VerFile is not rewritten.
            ' The next run offers the same files again.
            MsgBox("There was a problem downloading the update,  please try again later.")
            If e.Error.InnerException IsNot Nothing Then
                MsgBox(e.Error.InnerException.ToString)
            Else
                MsgBox(e.Error.ToString)
            End If
        Else

            ' While entries remain, FileIndex is lowered and the first control in Panel1 is marked
            ' as updating. Timer2 then continues the chain.
            If Not FileIndex = 0 Then
                FileIndex -= 1
                CType(Panel1.Controls(0), FileInfoPanel).Label3.Text = ("Updating File")
                CType(Panel1.Controls(0), FileInfoPanel).Label3.ForeColor = Color.Orange
                CType(Panel1.Controls(0), FileInfoPanel).Label3.Location = New Point((CType(Panel1.Controls(0), FileInfoPanel).Panel1.Width / 2) - (CType(Panel1.Controls(0), FileInfoPanel).Label3.Width / 2), CType(Panel1.Controls(0), FileInfoPanel).Label3.Location.Y)
                Timer2.Enabled = True
            Else
                Try
                    ' Overwrites VerFile with every server line, so a later run drops each of
                    ' these entries from Files unless its server line changes.
                    My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\" & VerFile, ServerList, False)
                    'If Write is ok
                    For Each c As Control In Panel1.Controls
                        If TypeOf c Is FileInfoPanel Then
                            Dim zf As FileInfoPanel = CType(c, FileInfoPanel)
                            zf.ZipStop -= 400
                            zf.StartMoving()
                        Else
                            Dim zf As startfinish = CType(c, startfinish)
                            zf.ZipStop -= 400
                            zf.StartMoving()
                        End If

                    Next

                    '/////////////////////////////
                    Dim fz As New startfinish
                    fz.Location = New Point(Panel1.Width + 100, 10)
                    fz.ZipStop = StopPoint
                    fz.ZipTimeout = 1
                    Panel1.Controls.Add(fz)
                    fz.Label1.Text = "SUCCESS"
                    fz.Label1.Location = New Point((fz.Panel1.Width / 2) - (fz.Label1.Width / 2), fz.Label1.Location.Y)
                    ZipCount += 1
                    Label2.Text = "STARTING YOUR SOFTWARE"
                    Label2.Location = New Point((Me.Width / 2) - (Label2.Width / 2), Label2.Location.Y)
                    ProgressBar1.Visible = False
                    'now run ur exe file and exit from current app
                    Timer4.Enabled = True
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Download()
    End Sub

    ''' <summary>
    ''' Marks the first control in Panel1 as completed, then re-enables Timer1 so Download runs for
    ''' the new FileIndex.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        Try
            CType(Panel1.Controls(0), FileInfoPanel).Label3.Text = ("Completed")
            CType(Panel1.Controls(0), FileInfoPanel).Label3.ForeColor = Color.Green
            CType(Panel1.Controls(0), FileInfoPanel).Label3.Location = New Point((CType(Panel1.Controls(0), FileInfoPanel).Panel1.Width / 2) - (CType(Panel1.Controls(0), FileInfoPanel).Label3.Width / 2), CType(Panel1.Controls(0), FileInfoPanel).Label3.Location.Y)
            Timer1.Enabled = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With no pending files, downloading is skipped and Timer4 goes straight to the launch step.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Button2.Visible = False
        ProgressBar1.Visible = True
        Label2.Visible = True

        If Files.Count = 0 Then
            Timer4.Enabled = True
        Else
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each tick disables its own timer first, so one enabling leads to exactly one download.
    ''' </summary>
    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        Dim str As String
        str = Files(FileIndex).Split(",")(0).Substring(Files(FileIndex).Split(",")(0).LastIndexOf("/"))
        Timer3.Enabled = False
        ProgressBar1.Value = 0
        Dim webClient As New System.Net.WebClient()
        AddHandler webClient.DownloadProgressChanged, AddressOf OnDownloadProgressChanged
        AddHandler webClient.DownloadFileCompleted, AddressOf OnFileDownloadCompleted

        ' The entry containing the hard-coded executable name is saved as InfinityBlueUpdate.exe
        ' in the startup folder rather than over its own path.
        If Files(FileIndex).Split(",")(0).Contains("InfinityBlue.exe") Then
            webClient.DownloadFileAsync(New Uri(DownloadURL.Replace("/FileUpdates371.php", "") & Files(FileIndex).Split(",")(0)), Application.StartupPath & "\InfinityBlueUpdate.exe")
        Else
            ' Removing the list file name from DownloadURL leaves the prefix for each relative
            ' path. The target is the startup folder plus the entry's folder plus the file name,
            ' for example StartupPath & "\data\a.dll".
            webClient.DownloadFileAsync(New Uri(DownloadURL.Replace("/FileUpdates371.php", "") & Files(FileIndex).Split(",")(0)), Application.StartupPath & Files(FileIndex).Split(",")(0).Substring(0, Files(FileIndex).Split(",")(0).LastIndexOf("/")).Replace("/", "\") & "\" & str.Replace("/", ""))
        End If


    End Sub

    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick
        Timer4.Enabled = False
        ' If the main executable is missing, nothing happens and the form stays open.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & NameOfMainEXE) Then
            Process.Start(Application.StartupPath & "\" & NameOfMainEXE)
            Close()
            Application.Exit()
        End If
    End Sub

    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click
        Close()
        Application.Exit()
    End Sub
End Class
