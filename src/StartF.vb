Imports System.IO
Imports System.Net
Imports System.Data.OleDb

Public Class StartF
    ''' <summary>
    ''' Folder the menu runs from. It is the base for every config file, every launched program and
    ''' every download target.
    ''' </summary>
    Dim sokvag As String
    Dim OLFFinns As String
    Dim REDFinns As String
    Dim LONFinns As String
    Dim RECFinns As String
    Dim MEDFinns As String
    Dim mversion As String
    Dim RREFinns As String
    Dim senasteOLF As String
    Dim senasteRED As String
    Dim senasteLON As String
    Dim senasteMED As String
    Dim senasteRECEPT As String
    Dim senasteRECEPTRESEARCH As String


    Dim OLFVersion As String
    Dim MEDVersion As String
    Dim REDVersion As String
    Dim LONVersion As String
    Dim RECEPTVersion As String
    Dim RECEPTRESEARCHVersion As String
    ''' <summary>
    ''' Running vertical position for the next control. It starts at 68 and grows by 52 for each
    ''' program button that is shown. The footer then adds fixed steps, and the final value becomes
    ''' the form height.
    ''' </summary>
    Dim buttonposit As Integer = 68
    Dim today As String
    Dim sqllosen As String
    Dim ftplosen As String

    Dim dummy As String
    ''' <summary>
    ''' Shared by all koll methods. Each update check overwrites these before its own download, so
    ''' they only hold the paths of the last download attempted.
    ''' </summary>
    Dim rfn As String       ''''    remotefilename
    Dim lfn As String       '''''   localfilename

    ''' <summary>
    ''' Runs the whole startup in a fixed order, and each step needs the one before it. The latest
    ''' versions are read from the database first, then MENU.txt sets the "Ja" flags, then each koll
    ''' method places its button and may update its program. The koll calls run in a set order: OLF,
    ''' RED, LON, RECEPT, ReceptResearch, MED. That order is the top-to-bottom order of the buttons,
    ''' because each shown button takes the current buttonposit and moves it down.
    ''' </summary>
    Private Sub StartF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sqllosen = "<SQL_PASSWORD>"
        ftplosen = "<FTP_PASSWORD>"
        ' BaseDirectory normally ends with a path separator, which is why the file names below are
        ' appended directly.
        sokvag = AppDomain.CurrentDomain.BaseDirectory
        Me.Cursor = Cursors.WaitCursor
        today = Format(Now(), "yyyy-MM-dd")
        mversion = "20180109a"
        ' Writes the version line once right away. The file is rewritten the same way at the end
        ' of load by sparamenyversion, which also appends the date.
        My.Computer.FileSystem.WriteAllText((sokvag & "MenyInfo.cfg"), "MenyVersion=" & mversion & Space(40) & vbNewLine, False)

        ' Each of these database lookups returns "" if the query fails. In that case the matching
        ' string comparison in the koll method below can never be true, so that program is not
        ' updated on this run.
        senasteOLF = hamptaversion("DradariaOLF") ' senasta skapade OLF alltså senaste slutraderade. 
        senasteRED = hamptaversion("DradariaRED") ' senasta skapade RED alltså senaste slutraderade. 
        senasteLON = hamptaversion("DradariaLON") ' senasta skapade LON alltså senaste slutraderade. 
        senasteMED = hamptaversion("DradariaMED") ' senasta skapade MED alltså senaste slutraderade. 
        senasteRECEPT = hamptaversion("DradariaRECEPT") ' senasta skapade RECEPT alltså senaste slutraderade. 
        senasteRECEPTRESEARCH = hamptaversion("VReceptResearch") ' senasta skapade VRECEPTRESEARCH alltså senaste slutraderade. 


        ' Must run before the koll calls, because the presence flags they test are only set while
        ' MENU.txt is parsed.
        laslokal()

        OLFkoll()
        REDkoll()
        Lonkoll()
        Receptkoll()
        RRFkoll()
        MEDkoll()

        ' Footer layout from the running position. With all six programs shown: 68 + 6*52 = 380
        ' for the picture, 470 for Button1, 550 for the path label, 570 for the version label, and
        ' a form height of 630.
        PictureBox1.Location = New Point(190, buttonposit)
        buttonposit = buttonposit + 90
        PictureBox1.Visible = True


        Button1.Location = New Point(230, buttonposit)

        buttonposit = buttonposit + 80
        LocationL.Location = New Point(18, buttonposit)
        buttonposit = buttonposit + 20
        LocationL.Text = sokvag

        VersionL.Location = New Point(126, buttonposit)
        buttonposit = buttonposit + 60

        VersionL.Text = "Menyversion: " & " " & mversion

        Me.Size = New System.Drawing.Size(546, buttonposit)
        ' Runs after the update checks, so MenyInfo.cfg is only fully written, with the date line,
        ' once the startup downloads have finished or failed.
        sparamenyversion()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each launch handler starts the matching executable from the menu folder and then closes the
    ''' menu. The started program keeps running on its own.
    ''' </summary>
    Private Sub VReceptResearchB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VReceptResearchB.Click
        Process.Start(sokvag & "VReceptResearch.exe")
        Me.Close()
    End Sub
    Private Sub MEDLEMSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MEDLEMSB.Click
        Process.Start(sokvag & "VMedlemsreg.exe")
        Me.Close()
    End Sub
    Private Sub RECEPTB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RECEPTB.Click
        Process.Start(sokvag & "DradariaRECEPTnet.exe")
        Me.Close()
    End Sub
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
    End Sub

    Private Sub LonB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LonB.Click

        Process.Start(sokvag & "DradariaLONnet.exe")
        Me.Close()
    End Sub

    Private Sub REDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles REDB.Click
        Process.Start(sokvag & "DradariaREDnet.exe")
        Me.Close()
    End Sub

    Private Sub OLFB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OLFB.Click
        Process.Start(sokvag & "DradariaOLFnet.exe")
        Me.Close()
    End Sub

    Private Sub VersionL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionL.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Sub sparamenyversion()
        ' The first write replaces the file (append False) and the second appends (True), so the
        ' file always holds exactly these two lines. Each value is padded with 40 spaces before
        ' the newline.
        My.Computer.FileSystem.WriteAllText((sokvag & "MenyInfo.cfg"), "MenyVersion=" & mversion & Space(40) & vbNewLine, False)
        My.Computer.FileSystem.WriteAllText((sokvag & "MenyInfo.cfg"), "Datum=" & today & Space(40) & vbNewLine, True)
    End Sub
    ''' <summary>
    ''' Lays out the RED button and, when a newer version is registered, downloads it. All six koll
    ''' methods share this pattern. When the program is absent from MENU.txt, both its buttons are
    ''' hidden and buttonposit is not advanced, so no gap is left.
    ''' </summary>
    Sub REDkoll()
        If REDFinns = "Ja" Then
            REDB.Location = New Point(178, buttonposit)
            buttonposit = buttonposit + 52
            REDB.Visible = True
            REDVersion = laslokal2("REDVersion.cfg")    ''' Läser lokalDotNet 
            ' Plain string comparison, not numeric. Date-style versions of equal length compare
            ' correctly, e.g. "20171201" < "20180109". A missing local file gives "", which is
            ' less than any non-empty latest version and so forces a download. If no database row
            ' exists, the latest version stays "99999999", which starts with '9' and so is greater
            ' than most date-style local versions.
            If REDVersion < senasteRED Then
                rfn = ("ftp://" & ConfigurationManager.AppSettings("UpdateServer") & "/downloads/DradariaREDnet.exe")
                lfn = (sokvag & "\DradariaREDnet.exe")
                Dim reqFTP As FtpWebRequest
                ' The request is created for one file, set for binary mode, and closed after one
                ' download (KeepAlive False) so no connection stays open between the checks.
                reqFTP = CType(FtpWebRequest.Create(rfn), FtpWebRequest)

                Console.WriteLine("Downloading: " & rfn)
                reqFTP.Credentials = New NetworkCredential("ftpmeny", ftplosen)

                reqFTP.KeepAlive = False

                reqFTP.UseBinary = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile
                Try
                    Using response As FtpWebResponse = CType(reqFTP.GetResponse(), FtpWebResponse)
                        Using responseStream As IO.Stream = response.GetResponseStream()
                            ' Downloads into a ".tmp" file next to the target. The existing
                            ' executable is only replaced once the whole stream has been read, so
                            ' a broken transfer leaves the old program runnable.
                            Using fs As New FileStream(lfn & ".tmp", System.IO.FileMode.Create)
                                Dim buffer(2047) As Byte
                                Dim read As Integer = 0
                                ' Copies in 2048-byte chunks. A read of 0 marks the end of the
                                ' stream; that zero-length write is harmless and ends the loop.
                                Do
                                    read = responseStream.Read(buffer, 0, buffer.Length)
                                    fs.Write(buffer, 0, read)
                                    Console.Write(".")
                                Loop Until read = 0
                                responseStream.Close()
                                fs.Flush()
                                fs.Close()
                            End Using
                            responseStream.Close()
                        End Using
                    End Using
                    ' Overwrites the old executable. This throws if the program is currently
                    ' running and its file is locked, and that error is reported by the catch
                    ' below.
                    My.Computer.FileSystem.MoveFile(lfn & ".tmp", lfn, True)
                    MessageBox.Show("DradariaRED uppdateringen utfört! OBS: För att verifiera uppdatering ska man öppna RED programmet!!")
                Catch ex As Exception
                    ' Any failure in the connection, transfer or move ends up here as a message.
                    ' The local version file is not touched, so the same download is attempted
                    ' again on the next start.
                    MessageBox.Show("DradariaRED uppdateringen misslyckades! " & ex.Message)
                End Try
            End If
        Else
            REDB.Visible = False
            DradariaREDnetUP.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same check-and-download pattern as REDkoll, for the member register program. This method
    ''' does not set the button visible itself, so the button shows only if it is already visible on
    ''' the form.
    ''' </summary>
    Sub MEDkoll()
        If MEDFinns = "Ja" Then
            MEDLEMSB.Location = New Point(178, buttonposit)
            buttonposit = buttonposit + 52
            MEDVersion = laslokal2("MEDVersion.cfg")
            ' The local version comes from MEDVersion.cfg. An empty value, from a missing or
            ' unreadable file, triggers a download whenever a latest version was found.
            If MEDVersion < senasteMED Then
                rfn = ("ftp://" & ConfigurationManager.AppSettings("UpdateServer") & "/downloads/VMedlemsreg.exe")
                lfn = (sokvag & "\VMedlemsreg.exe")
                Dim reqFTP As FtpWebRequest
                reqFTP = CType(FtpWebRequest.Create(rfn), FtpWebRequest)

                Console.WriteLine("Downloading: " & rfn)
                reqFTP.Credentials = New NetworkCredential("ftpmeny", ftplosen)

                reqFTP.KeepAlive = False

                reqFTP.UseBinary = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile
                Try
                    Using response As FtpWebResponse = CType(reqFTP.GetResponse(), FtpWebResponse)
                        Using responseStream As IO.Stream = response.GetResponseStream()
                            Using fs As New FileStream(lfn & ".tmp", System.IO.FileMode.Create)
                                Dim buffer(2047) As Byte
                                Dim read As Integer = 0
                                Do
                                    read = responseStream.Read(buffer, 0, buffer.Length)
                                    fs.Write(buffer, 0, read)
                                    Console.Write(".")
                                Loop Until read = 0
                                responseStream.Close()
                                fs.Flush()
                                fs.Close()
                            End Using
                            responseStream.Close()
                        End Using
                    End Using
                    My.Computer.FileSystem.MoveFile(lfn & ".tmp", lfn, True)
                    MessageBox.Show("VMedlemsreg uppdateringen utfört! ")
                Catch ex As Exception
                    MessageBox.Show("VMedlemsreg uppdateringen misslyckades! " & ex.Message)
                End Try
            End If
        Else
            MEDLEMSB.Visible = False
            ' Hides both member-register controls when MENU.txt has no MED line.
            VmedlemsregB.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the ReceptResearch program, controlled by the RRE flag. Its local version
    ''' is read from VRECEPTRESEARCHVersion.cfg.
    ''' </summary>
    Sub RRFkoll()
        If RREFinns = "Ja" Then
            VReceptResearchB.Location = New Point(178, buttonposit)
            buttonposit = buttonposit + 52
            RECEPTRESEARCHVersion = laslokal2("VRECEPTRESEARCHVersion.cfg")
            If RECEPTRESEARCHVersion < senasteRECEPTRESEARCH Then
                rfn = ("ftp://" & ConfigurationManager.AppSettings("UpdateServer") & "/downloads/VReceptResearch.exe")
                lfn = (sokvag & "\VReceptResearch.exe")
                Dim reqFTP As FtpWebRequest
                reqFTP = CType(FtpWebRequest.Create(rfn), FtpWebRequest)

                Console.WriteLine("Downloading: " & rfn)
                reqFTP.Credentials = New NetworkCredential("ftpmeny", ftplosen)

                reqFTP.KeepAlive = False

                reqFTP.UseBinary = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile
                Try
                    Using response As FtpWebResponse = CType(reqFTP.GetResponse(), FtpWebResponse)
                        Using responseStream As IO.Stream = response.GetResponseStream()
                            Using fs As New FileStream(lfn & ".tmp", System.IO.FileMode.Create)
                                Dim buffer(2047) As Byte
                                Dim read As Integer = 0
                                Do
                                    read = responseStream.Read(buffer, 0, buffer.Length)
                                    fs.Write(buffer, 0, read)
                                    Console.Write(".")
                                Loop Until read = 0
                                responseStream.Close()
                                fs.Flush()
                                fs.Close()
                            End Using
                            responseStream.Close()
                        End Using
                    End Using
                    My.Computer.FileSystem.MoveFile(lfn & ".tmp", lfn, True)
                    MessageBox.Show("VReceptResearch uppdateringen utfört! OBS: För att verifiera uppdatering ska man öppna ReceptResearch programmet!!")
                Catch ex As Exception
                    MessageBox.Show("VReceptResearch uppdateringen misslyckades! " & ex.Message)
                End Try
            End If
        Else
            VReceptResearchB.Visible = False
            VreceptResearchUpB.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the OLF program. It runs first of the six, so its button, when shown, takes
    ''' the top slot at position 68.
    ''' </summary>
    Sub OLFkoll()
        If OLFFinns = "Ja" Then
            OLFB.Location = New Point(178, buttonposit)
            buttonposit = buttonposit + 52
            OLFVersion = laslokal2("OLFVersion.cfg")
            ' Only the first line of OLFVersion.cfg is used. See laslokal2 for how the value after
            ' "=" is extracted and trimmed.
            If OLFVersion < senasteOLF Then

                rfn = ("ftp://" & ConfigurationManager.AppSettings("UpdateServer") & "/downloads/DradariaOLFnet.exe")
                lfn = (sokvag & "\DradariaOLFnet.exe")
                Dim reqFTP As FtpWebRequest
                reqFTP = CType(FtpWebRequest.Create(rfn), FtpWebRequest)

                Console.WriteLine("Downloading: " & rfn)
                reqFTP.Credentials = New NetworkCredential("ftpmeny", ftplosen)

                reqFTP.KeepAlive = False

                reqFTP.UseBinary = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile
                Try
                    Using response As FtpWebResponse = CType(reqFTP.GetResponse(), FtpWebResponse)
                        Using responseStream As IO.Stream = response.GetResponseStream()
                            Using fs As New FileStream(lfn & ".tmp", System.IO.FileMode.Create)
                                Dim buffer(2047) As Byte
                                Dim read As Integer = 0
                                Do
                                    read = responseStream.Read(buffer, 0, buffer.Length)
                                    fs.Write(buffer, 0, read)
                                    Console.Write(".")
                                Loop Until read = 0
                                responseStream.Close()
                                fs.Flush()
                                fs.Close()
                            End Using
                            responseStream.Close()
                        End Using
                    End Using
                    My.Computer.FileSystem.MoveFile(lfn & ".tmp", lfn, True)
                    MessageBox.Show("DradariaOLF uppdateringen utfört! OBS: För att verifiera uppdatering ska man öppna OLF programmet!!")
                Catch ex As Exception
                    MessageBox.Show("DradariaOLF uppdateringen misslyckades! " & ex.Message)
                End Try
            End If
        Else
            OLFB.Visible = False
            VOLFUP.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the LON program. When it is absent only LonB is hidden; no separate update
    ''' control is touched here.
    ''' </summary>
    Sub Lonkoll()
        If LONFinns = "Ja" Then
            LonB.Location = New Point(178, buttonposit)
            buttonposit = buttonposit + 52
            LONVersion = laslokal2("LONVersion.cfg")
            If LONVersion < senasteLON Then
                rfn = ("ftp://" & ConfigurationManager.AppSettings("UpdateServer") & "/downloads/DradariaLONnet.exe")
                lfn = (sokvag & "\DradariaLONnet.exe")
                Dim reqFTP As FtpWebRequest
                reqFTP = CType(FtpWebRequest.Create(rfn), FtpWebRequest)

                Console.WriteLine("Downloading: " & rfn)
                reqFTP.Credentials = New NetworkCredential("ftpmeny", ftplosen)

                reqFTP.KeepAlive = False

                reqFTP.UseBinary = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile
                Try
                    Using response As FtpWebResponse = CType(reqFTP.GetResponse(), FtpWebResponse)
                        Using responseStream As IO.Stream = response.GetResponseStream()
                            Using fs As New FileStream(lfn & ".tmp", System.IO.FileMode.Create)
                                Dim buffer(2047) As Byte
                                Dim read As Integer = 0
                                Do
                                    read = responseStream.Read(buffer, 0, buffer.Length)
                                    fs.Write(buffer, 0, read)
                                    Console.Write(".")
                                Loop Until read = 0
                                responseStream.Close()
                                fs.Flush()
                                fs.Close()
                            End Using
                            responseStream.Close()
                        End Using
                    End Using
                    My.Computer.FileSystem.MoveFile(lfn & ".tmp", lfn, True)
                    MessageBox.Show("DradariaLONnet uppdateringen utfört! OBS: För att verifiera uppdatering ska man öppna LON programet!!")
                Catch ex As Exception
                    MessageBox.Show("DradariaLONnet uppdateringen misslyckades! " & ex.Message)
                End Try
            End If
        Else
            LonB.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the RECEPT program. It is one of the two koll methods that also make their
    ''' button visible explicitly.
    ''' </summary>
    Sub Receptkoll()

        If RECFinns = "Ja" Then
            RECEPTB.Location = New Point(178, buttonposit)
            buttonposit = buttonposit + 52
            RECEPTB.Visible = True
            RECEPTVersion = laslokal2("RECEPTVersion.cfg")
            ' String comparison as in REDkoll: "" from a missing local file is less than any
            ' registered version, so it leads to a download.
            If RECEPTVersion < senasteRECEPT Then
                rfn = ("ftp://" & ConfigurationManager.AppSettings("UpdateServer") & "/downloads/DradariaRECEPTnet.exe")
                lfn = (sokvag & "\DradariaRECEPTnet.exe")
                Dim reqFTP As FtpWebRequest
                reqFTP = CType(FtpWebRequest.Create(rfn), FtpWebRequest)

                Console.WriteLine("Downloading: " & rfn)
                reqFTP.Credentials = New NetworkCredential("ftpmeny", ftplosen)

                reqFTP.KeepAlive = False

                reqFTP.UseBinary = True
                reqFTP.Method = WebRequestMethods.Ftp.DownloadFile
                Try
                    Using response As FtpWebResponse = CType(reqFTP.GetResponse(), FtpWebResponse)
                        Using responseStream As IO.Stream = response.GetResponseStream()
                            Using fs As New FileStream(lfn & ".tmp", System.IO.FileMode.Create)
                                Dim buffer(2047) As Byte
                                Dim read As Integer = 0
                                Do
                                    read = responseStream.Read(buffer, 0, buffer.Length)
                                    fs.Write(buffer, 0, read)
                                    Console.Write(".")
                                Loop Until read = 0
                                responseStream.Close()
                                fs.Flush()
                                fs.Close()
                            End Using
                            responseStream.Close()
                        End Using
                    End Using
                    My.Computer.FileSystem.MoveFile(lfn & ".tmp", lfn, True)
                    MessageBox.Show(" DradariaRECEPTnet uppdateringen utfört! OBS: För att verifiera uppdatering ska man öppna RECEPT programmet!!")
                Catch ex As Exception
                    MessageBox.Show("DradariaRECEPTnet uppdateringen misslyckades! " & ex.Message)
                End Try
            End If
        Else
            RECEPTB.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Returns the trimmed text after the first "=" on the first line of the given file in the menu
    ''' folder. If the file is missing or unreadable, the error is only written to the console and
    ''' "" is returned.
    ''' </summary>
    Public Function laslokal2(ByVal progr As String)


        Dim progrversion As String
        progrversion = ""
        Dim rad As String
        Try
            Dim theReader As New StreamReader(sokvag & progr)
            rad = theReader.ReadLine()
            ' InStr gives the 1-based position of "=", so Right keeps everything after it.
            ' "REDVersion=20180109 " has "=" at position 11 of 20 characters, so the last 9 are
            ' kept: "20180109 ". With no "=", InStr is 0 and the whole line is kept.
            progrversion = Microsoft.VisualBasic.Right(rad, Len(rad) - InStr(rad, "="))
            progrversion = (BLANKBORT(progrversion))
            theReader.Close()
        Catch E As Exception
            Console.WriteLine("The file could not be read:")
            Console.WriteLine(E.Message)
        End Try
        Return progrversion
    End Function

    ''' <summary>
    ''' Matches a line by its fixed key prefix and stores the trimmed value into the matching
    ''' version field. The value start is the key length plus 2, which skips exactly one separator
    ''' character. For example, "OLFversion=20180109" gives Mid from position 12, which is
    ''' "20180109". The result is always "1".
    ''' </summary>
    Public Function parserad2(ByVal rad As String)

        If Microsoft.VisualBasic.Left(rad, 10) = "OLFversion" Then
            OLFVersion = BLANKBORT(Mid(rad, 12, 50))
        End If
        If Microsoft.VisualBasic.Left(rad, 10) = "REDversion" Then
            REDVersion = BLANKBORT(Mid(rad, 12, 50))
        End If
        If Microsoft.VisualBasic.Left(rad, 10) = "MEDversion" Then
            MEDVersion = BLANKBORT(Mid(rad, 12, 50))
        End If
        If Microsoft.VisualBasic.Left(rad, 10) = "LONversion" Then
            LONVersion = BLANKBORT(Mid(rad, 12, 50))
        End If
        ' The longer key needs its own length (13) and value start (15). The same applies to the
        ' 22-character research key and its value start of 24 below.
        If Microsoft.VisualBasic.Left(rad, 13) = "RECEPTversion" Then
            RECEPTVersion = BLANKBORT(Mid(rad, 15, 50))
        End If
        If Microsoft.VisualBasic.Left(rad, 22) = "VRECEPTRESEARCHversion" Then
            RECEPTRESEARCHVersion = BLANKBORT(Mid(rad, 24, 50))
        End If
        Return "1"
    End Function
    ''' <summary>
    ''' Looks up the latest registered version for one program name. It returns "99999999" when the
    ''' query succeeds but finds no row. Any error, while connecting or reading, jumps to slut and
    ''' gives "".
    ''' </summary>
    Public Function hamptaversion(ByVal kod As String)
        hamptaversion = "99999999"
        On Error GoTo slut

        Dim strSQL As String
        strSQL = "Select * FROM ProgramVersionReg"
        strSQL = strSQL & " WHERE "

        ' OLE DB parameters are positional, matched to "?" in order. The name given to
        ' AddWithValue below only labels the single value.
        strSQL = strSQL & " Programnamn = ?"
        Dim conString As String
        conString = ("Provider=SQLOLEDB;Data Source=" & ConfigurationManager.AppSettings("DatabaseServer") & ";Network Library=DBMSSOCN;Initial Catalog=SiteInfo;User ID=Menu;Password=" & sqllosen & ";")
        Dim conn As New OleDbConnection(conString)
        '----------------SET UP COMMAND--------------------------------------------------
        Dim cmd As New OleDbCommand(strSQL, conn)
        cmd.Parameters.AddWithValue("@Programnamn", kod)
        conn.Open()
        Dim reader As OleDbDataReader = cmd.ExecuteReader

        ' If several rows share the program name, the last row read wins.
        While reader.Read()
            hamptaversion = reader("aktuellversion")
        End While
        reader.Close()
        conn.Close()
        Exit Function
slut:
        hamptaversion = ""
        ' On the error path the reader is not closed explicitly; only the connection is closed, if
        ' one was created.
        If conn IsNot Nothing Then conn.Close()
    End Function
    ''' <summary>
    ''' Sets the presence flags from MENU.txt. Lines are read until ReadLine returns Nothing. That
    ''' final Nothing is also passed to parserad, where Left gives "" and matches no prefix. If the
    ''' file is missing, no flag is set and every program button is hidden.
    ''' </summary>
    Sub laslokal()
        Try
            Dim theReader As New StreamReader(sokvag + "MENU.txt")

            Dim line As String
            Do
                line = theReader.ReadLine
                dummy = parserad(line)
            Loop Until line Is Nothing
            theReader.Close()
        Catch E As Exception
            Console.WriteLine("The file could not be read:")
            Console.WriteLine(E.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks a program as present when a line starts with its three-letter code. The match is on
    ''' the prefix only, so "RECEPT" sets the REC flag and repeated lines have no extra effect.
    ''' Flags are never reset to anything but "Ja". The return value is always "JA" and is only
    ''' stored in dummy.
    ''' </summary>
    Public Function parserad(ByVal rad As String)
        If Microsoft.VisualBasic.Left(rad, 3) = "OLF" Then
            OLFFinns = "Ja"
        End If
        If Microsoft.VisualBasic.Left(rad, 3) = "RED" Then
            REDFinns = "Ja"
        End If
        If Microsoft.VisualBasic.Left(rad, 3) = "LON" Then
            LONFinns = "Ja"
        End If
        If Microsoft.VisualBasic.Left(rad, 3) = "REC" Then
            RECFinns = "Ja"
        End If
        If Microsoft.VisualBasic.Left(rad, 3) = "MED" Then
            MEDFinns = "Ja"
        End If
        If Microsoft.VisualBasic.Left(rad, 3) = "RRE" Then
            RREFinns = "Ja"
        End If
        Return "JA"

    End Function

    ''' <summary>
    ''' Trims control characters and spaces (codes below 33) from both ends. Each of the 50 passes
    ''' removes at most one character per end, so up to 50 are stripped from each side. For example,
    ''' "  20180109" plus CR LF becomes "20180109". Errors, such as Asc on a string that has just
    ''' become empty, are skipped by On Error Resume Next.
    ''' </summary>
    Public Function BLANKBORT(ByVal blankkoll As String)
        On Error Resume Next
        Dim lasref As Integer
        For lasref = 1 To 50

            If Len(blankkoll) > 0 Then
                ' The right end is trimmed before the left on each pass, so a single-character
                ' blank string is emptied here. The left-end check then fails and is ignored by
                ' the error handler.
                If Asc(Microsoft.VisualBasic.Right(blankkoll, 1)) < 33 Then
                    blankkoll = Microsoft.VisualBasic.Left(blankkoll, Len(blankkoll) - 1)
                End If
                If Asc(Microsoft.VisualBasic.Left(blankkoll, 1)) < 33 Then
                    blankkoll = Microsoft.VisualBasic.Right(blankkoll, Len(blankkoll) - 1)
                End If
            End If
        Next
        Return (blankkoll)
    End Function
End Class
