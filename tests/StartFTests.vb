Imports System.IO
Imports Xunit

' Each test opens the menu as the program does: StartF shown and its Load run, with the test's folder as the
' program folder, against the stand-in servers (stubs/servers.sh) and their rows (stubs/rows.sql).
' Files are named as the code names them, sokvag & name, and downloads sokvag & "\" & name: under Mono the test
' host's base folder has no trailing slash, so the first stand beside the folder, and the second (MONO_IOMAP) in it.
Public Class StartFTests
    Implements IDisposable

    ''' <summary>
    ''' Test host's base folder, taken as the program folder; the files the menu reads and writes
    ''' are placed relative to it.
    ''' </summary>
    Private ReadOnly sokvag As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' The six program buttons, in the order the visibility assertions list them.
    ''' </summary>
    Private ReadOnly programs As String() = {"OLFB", "REDB", "LonB", "RECEPTB", "VReceptResearchB", "MEDLEMSB"}
    ''' <summary>
    ''' The file the FTP server offers for download; tests compare downloaded bytes with it, and
    ''' move it away to make a download fail.
    ''' </summary>
    Private ReadOnly served As String = Path.Combine(sokvag, "..", "..", "..", "..", "stubs", "ftp", "downloads", "DradariaOLFnet.exe")
    ''' <summary>
    ''' Counts the forms other than StartF that the timer closed; xUnit makes a new instance per
    ''' test, so each test starts at zero.
    ''' </summary>
    Private messages As Integer

    ''' <summary>
    ''' Runs after every test and deletes every file a test may write, in both places: beside the
    ''' folder (plain name) and in it (leading backslash).
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In {"MENU.txt", "MenyInfo.cfg", "OLFVersion.cfg", "LONVersion.cfg", "MEDVersion.cfg", "DradariaOLFnet.exe", "DradariaOLFnet.exe.started", "\DradariaOLFnet.exe", "\DradariaLONnet.exe"}
            File.Delete(sokvag & name)
        Next
    End Sub

    ' Writes MENU.txt and the version files, then opens the menu; the update messages are counted and closed.
    Private Function Open(menu As String(), Optional olfVersion As String = "20180115") As StartF
        ' With Nothing, no MENU.txt is written, and Dispose has removed any earlier one, so the
        ' menu finds none.
        If menu IsNot Nothing Then File.WriteAllLines(sokvag & "MENU.txt", menu)
        ' Tests pass an older OLF date to make the menu fetch the OLF program, while LON's version
        ' is left alone.
        File.WriteAllText(sokvag & "OLFVersion.cfg", "OLFversion=" & olfVersion)
        File.WriteAllText(sokvag & "LONVersion.cfg", "LONversion=20180102")
        File.WriteAllText(sokvag & "MEDVersion.cfg", "MEDversion=20170921")
        ' Show runs Load, which can show messages that wait to be dismissed; this timer ticks
        ' every 200 ms while they wait, closing and counting one form that is not the menu.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each shown As Form In Application.OpenForms
                                        If Not TypeOf shown Is StartF Then
                                            messages += 1
                                            shown.Close()
                                            ' Closing changes Application.OpenForms, so the loop
                                            ' stops after one form.
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Dim form As New StartF()
        form.Show()
        ' Show has returned, so nothing later is closed or counted.
        closer.Dispose()
        Return form
    End Function

    <Fact>
    Sub OpeningShowsTheListedProgramsTopDownAndSizesTheWindow()
        Dim form = Open({"MED", "OLF", "LON"})
        Assert.Equal({True, False, True, False, False, True}, programs.Select(Function(b) form.Controls(b).Visible))
        ' Visible buttons stack 52 pixels apart from 68 in the menu's fixed button order, not
        ' MENU.txt's order: MED is listed first yet sits lowest.
        Assert.Equal({68, 120, 172}, {"OLFB", "LonB", "MEDLEMSB"}.Select(Function(b) form.Controls(b).Top))
        ' The picture box takes the slot after the last button, 172 + 52 = 224, and Button1
        ' follows 90 lower.
        Assert.Equal(New Point(190, 224), form.Controls("PictureBox1").Location)
        Assert.Equal(New Point(230, 314), form.Controls("Button1").Location)
        Assert.Equal(sokvag, form.Controls("LocationL").Text)
        Assert.Equal("Menyversion:  20180109a", form.Controls("VersionL").Text)
        Assert.Equal(New Size(546, 474), form.Size)
        form.Close()
    End Sub

    <Fact>
    Sub OpeningWithoutMenuFileShowsNoProgram()
        Dim form = Open(Nothing)
        Assert.All(programs, Sub(b) Assert.False(form.Controls(b).Visible))
        ' With no button shown, the picture box takes the first slot, 68.
        Assert.Equal(New Point(190, 68), form.Controls("PictureBox1").Location)
        form.Close()
    End Sub

    <Fact>
    Sub OpeningRecordsTheMenuVersion()
        Open(Nothing).Close()
        Assert.Equal({"MenyVersion=20180109a", "Datum=" & Now.ToString("yyyy-MM-dd")},
                     File.ReadAllLines(sokvag & "MenyInfo.cfg").Select(Function(l) l.Trim()))
    End Sub

    <Fact>
    Sub VersionLookUpAnswersTheRegisteredVersion()
        Dim form = Open(Nothing)
        Assert.Equal("20180115", form.hamptaversion("DradariaOLF"))
        ' A name with no registered version answers "99999999".
        Assert.Equal("99999999", form.hamptaversion("DradariaOkänd"))
        form.Close()
    End Sub

    <Fact>
    Sub OpeningDownloadsAnOutdatedProgramAndLeavesACurrentOne()
        Open({"OLF", "LON"}, "20170101").Close()
        Assert.Equal(File.ReadAllBytes(served), File.ReadAllBytes(sokvag & "\DradariaOLFnet.exe"))
        ' One message for the OLF update; LON is current, so nothing is fetched for it.
        Assert.Equal(1, messages)
        Assert.False(File.Exists(sokvag & "\DradariaLONnet.exe"))
    End Sub

    <Fact>
    Sub FailedDownloadKeepsTheProgramAndOpensTheMenu()
        File.WriteAllText(sokvag & "\DradariaOLFnet.exe", "old build")
        ' The Finally block puts the file back, so a failing assertion cannot break later tests.
        File.Move(served, served & ".away")
        Try
            Dim form = Open({"OLF", "LON"}, "20170101")
            Assert.True(form.Controls("LonB").Visible)
            form.Close()
        Finally
            File.Move(served & ".away", served)
        End Try
        Assert.Equal("old build", File.ReadAllText(sokvag & "\DradariaOLFnet.exe"))
        ' The failed attempt still shows one message.
        Assert.Equal(1, messages)
    End Sub

    <Fact>
    Sub ProgramButtonStartsTheProgramAndClosesTheMenu()
        Dim program = sokvag & "DradariaOLFnet.exe"
        ' A shell script that creates a marker beside itself, made executable so the menu can
        ' start it.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "touch ""$0.started""" & vbLf)
        Process.Start("chmod", "+x " & program).WaitForExit()
        Dim form = Open({"OLF"})
        CType(form.Controls("OLFB"), Button).PerformClick()
        Assert.True(form.IsDisposed)
        Dim waited = Stopwatch.StartNew()
        ' The program runs in its own process, so the marker is polled for up to 10 seconds.
        Do Until File.Exists(program & ".started") OrElse waited.ElapsedMilliseconds > 10000
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(File.Exists(program & ".started"))
    End Sub

    <Fact>
    Sub AvslutaClosesTheMenu()
        Dim form = Open(Nothing)
        ' Clicking Button1 must dispose the menu.
        CType(form.Controls("Button1"), Button).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
