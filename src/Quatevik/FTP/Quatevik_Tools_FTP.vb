Imports Quatevik.FTP.Consts
Imports System.IO


Namespace Quatevik.FTP

    Public Module Consts
        REM List of tag use with ini file
        Public Const INI_CONNECTION_DEFAULT_TAG As String = "ftp_connection"

        Public Const NATURE_FOLDER As Integer = -1
        Public Const NATURE_FILE As Integer = 0

    End Module

    Public Module Functions
        REM ///////////////////////////////
        REM //iniConnectionsToCOMBO
        REM //To complete Combo box with Ini File
        Public Function iniConnectionsToCOMBO(ByVal sIni As String, ByRef COMBO_List As System.Windows.Forms.ComboBox, Optional ByVal sConnectionTag As String = INI_CONNECTION_DEFAULT_TAG) As Boolean
            Return Quatevik.DTB.Functions.iniConnectionsToCOMBO(sIni, COMBO_List, sConnectionTag)
        End Function

        REM ///////////////////////////////
        REM //iniConnectionsGet
        REM //Take a ftp in Ini file
        Public Function iniConnectionsGetN(ByVal sIniFileName As String, Optional ByVal nChoice As Integer = -1, Optional ByVal sConnectionTag As String = INI_CONNECTION_DEFAULT_TAG) As QUATEVIK_FTP
            Dim oFTP As QUATEVIK_FTP = Nothing
            Dim sConnectionName As String = ""
            Dim sIP As String = ""
            Dim sUser As String = ""
            Dim sPwd As String = ""
            Dim nTimeOut As Integer = 0

            If nChoice < 0 Then Return oFTP
            ' The section name is the tag followed directly by the number, for example
            ' "ftp_connection3" for nChoice 3. It must match the name built in
            ' iniConnectionsWrite.
            sConnectionName = Quatevik.INI.Fcts.IniRead(sIniFileName, sConnectionTag + nChoice.ToString(), "name", "")

            ' Only the "name" key marks a section as present. An empty name returns Nothing even
            ' when the other keys exist.
            If sConnectionName = "" Then Return oFTP

            ' Missing keys fall back to built-in defaults, so a section holding only a name still
            ' yields a connection object.
            sIP = Quatevik.INI.Fcts.IniRead(sIniFileName, sConnectionTag + nChoice.ToString(), "srv", "127.0.0.1")

            sUser = Quatevik.INI.Fcts.IniRead(sIniFileName, sConnectionTag + nChoice.ToString(), "usr", "Jane Shepard")
            sPwd = Quatevik.INI.Fcts.IniRead(sIniFileName, sConnectionTag + nChoice.ToString(), "pwd", "42")

            ' TryParse leaves nTimeOut at 0 when "out" is missing or not a whole number.
            Integer.TryParse(Quatevik.INI.Fcts.IniRead(sIniFileName, sConnectionTag + nChoice.ToString(), "out", "0"), nTimeOut)


            ' The constructor calls setUrl. A server string that System.Uri cannot parse raises
            ' UriFormatException from here.
            oFTP = New QUATEVIK_FTP(sIP, sUser, sPwd, nTimeOut)

            Return oFTP
        End Function

        REM ///////////////////////////////
        REM //iniConnectionsWrite
        REM //Write a ftp in Ini file
        Public Function iniConnectionsWrite(ByVal sIniFileName As String, _
                                          ByVal sFTPName As String, _
                                          ByVal sFTPUrl As String, _
                                          ByVal sUsr As String, _
                                          ByVal sPwd As String, _
                                          ByVal nTimeout As Integer, _
                                          ByVal nNumber As Integer, _
                                          Optional ByVal sMsg As String = "", _
                                          Optional ByVal sImg As String = "", Optional ByVal sConnectionTag As String = INI_CONNECTION_DEFAULT_TAG) As Boolean
            If IsNothing(sIniFileName) Then Return False
            If Trim(sIniFileName) = "" Then Return False


            ' Only the name write is checked, and it goes first because its presence is what
            ' iniConnectionsGetN tests. The later writes are not checked, and True is returned
            ' regardless.
            If Not Quatevik.INI.Fcts.IniWrite(sIniFileName, sConnectionTag + nNumber.ToString(), "name", sFTPName) Then Return False

            Quatevik.INI.Fcts.IniWrite(sIniFileName, sConnectionTag + nNumber.ToString(), "msg", sMsg)
            Quatevik.INI.Fcts.IniWrite(sIniFileName, sConnectionTag + nNumber.ToString(), "img", sImg)
            ' These key names must match the reads in iniConnectionsGetN. msg and img are written
            ' but not read there.
            Quatevik.INI.Fcts.IniWrite(sIniFileName, sConnectionTag + nNumber.ToString(), "srv", sFTPUrl)
            Quatevik.INI.Fcts.IniWrite(sIniFileName, sConnectionTag + nNumber.ToString(), "usr", sUsr)
            Quatevik.INI.Fcts.IniWrite(sIniFileName, sConnectionTag + nNumber.ToString(), "pwd", sPwd)
            Quatevik.INI.Fcts.IniWrite(sIniFileName, sConnectionTag + nNumber.ToString(), "out", nTimeout.ToString())

            Return True
        End Function

        REM ////////////////////////////////////////////////////////
        REM //confirmFile
        REM //Check is the file exist in the local working folder
        REM //Else, the file is download
        Public Function confirmFile(ByVal sFilename As String, Optional ByVal sFTPFileName As String = "", Optional ByVal oFTP As QUATEVIK_FTP = Nothing) As String
            If IsNothing(sFilename) Then Return ""

            ' An existing local file is returned as is. It is never compared with or refreshed
            ' from the server.
            If File.Exists(sFilename) Then
                Return sFilename
            Else
                If IsNothing(sFTPFileName) Then Return ""
                If Quatevik_Tools.NoSpace(sFTPFileName) = "" Then Return ""

                If IsNothing(oFTP) Then Return ""

                ' ImportFile returns False for empty remote files, so a zero-byte remote file also
                ' makes this return "".
                If Not oFTP.ImportFile(sFTPFileName, sFilename, Nothing) Then Return ""

                Return sFilename
            End If

        End Function


    End Module


    REM //FTP object
    REM //Share command for FTP
    REM //*****************************
    Public Class QUATEVIK_FTP

        REM ///////////////////////////////////////////////////////////////////////////////
        REM //Protected property
        REM ///////////////////////////////////////////////////////////////////////////////
        REM //FTP variable
        Protected oFTP As System.Net.FtpWebRequest = Nothing

        REM //Configuration
        Protected bOpen As Boolean = False

        Protected sURL As String = ""
        Protected sUser As String = ""
        Private sPwd As String = ""
        ''' <summary>
        ''' The timeout goes to FtpWebRequest.Timeout, which is in milliseconds; 0 is no timeout.
        ''' </summary>
        Protected nTimeOut As Integer = 0


        REM //////////////////////////////////////////////////////////////////////
        REM //setUrl
        REM //Check URL and save it
        Public Function setUrl(ByVal sFTPUrl As String) As Boolean
            Dim oUri As System.Uri

            If IsNothing(sFTPUrl) Then Return False
            If Trim(sFTPUrl) = "" Then Return False

            If Trim(sFTPUrl).StartsWith("ftp://") Then
                ' The System.Uri constructor throws UriFormatException on unparsable input rather
                ' than letting this return False.
                oUri = New System.Uri(sFTPUrl)
            Else
                oUri = New System.Uri("ftp://" & sFTPUrl)
            End If

            If oUri.Scheme <> System.Uri.UriSchemeFtp Then Return False

            sURL = oUri.AbsoluteUri

            Return True
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //setUser
        REM //check user and save it
        REM //Actually, it do nothing
        Public Function setUser(ByVal sFTPUser As String) As Boolean
            ' Only Nothing is rejected. An empty user name is accepted.
            If IsNothing(sFTPUser) Then Return False

            sUser = sFTPUser

            Return True
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //setPassword
        REM //Check password and save it
        REM //Actually, it do nothing
        Public Function setPassword(ByVal sFTPPwd As String) As Boolean
            If IsNothing(sFTPPwd) Then Return False

            sPwd = sFTPPwd

            Return True
        End Function
        REM //////////////////////////////////////////////////////////////////////
        REM //setTimeOut
        REM //get Time of timeout on waiting time for FTP connection
        REM //The value 0 means that this time out have been desable
        Public Function setTimeOut(ByVal nFTPTime As Integer) As Boolean
            ' A negative value is rejected and the previous timeout is kept. 0 is accepted.
            If nFTPTime < 0 Then Return False

            nTimeOut = nFTPTime

            Return True
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //getUrl 
        REM //Return FTP URL
        Public Function getUrl() As String
            Return sURL
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //getUser 
        REM //Return FTP User
        Public Function getUser() As String
            Return sUser
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //getPassword 
        REM //Return FTP password
        Protected Function getPassword() As String
            ' Protected, so only this class and its subclasses can read the password.
            Return sPwd
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //getTimeout 
        REM //Return FTP timeout
        Public Function getTimeout() As Integer
            Return nTimeOut
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //isOpened 
        REM //True if the FTP have been opened
        Public Function isOpened() As Boolean
            Return bOpen
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //getFileSize
        REM //Get the size of a file
        REM //if return value <0
        REM //-1 file do not exist
        REM //-2 sFile is nothing
        REM //-3 sFile is empty
        Public Function getFileSize(ByVal sFile As String) As Long
            Dim oFTPResponse As System.Net.FtpWebResponse
            Dim sFileSize As String = ""
            Dim nFileSize As Long = 0
            ' This is built before the checks. With sFile Nothing it is just sURL and is never
            ' used.
            Dim sFTPFolder As String = sURL + sFile

            If IsNothing(sFile) Then Return -2
            If Trim(sFile) = "" Then Return -3

            ' Each request is stored in the shared oFTP field and replaces the previous one. Calls
            ' on one instance must not overlap.
            oFTP = DirectCast(System.Net.FtpWebRequest.Create(sFTPFolder), System.Net.FtpWebRequest)
            oFTP.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
            oFTP.Timeout = If(nTimeOut = 0, System.Threading.Timeout.Infinite, nTimeOut)
            oFTP.UseBinary = True
            oFTP.Credentials = New System.Net.NetworkCredential(sUser, sPwd)

            Try
                ' Every failure maps to -1: a missing file, a refused login, a timeout or a
                ' network error. Callers cannot tell these apart.
                oFTPResponse = DirectCast(oFTP.GetResponse(), System.Net.FtpWebResponse)
            Catch x As Exception
                Return -1
            End Try

            nFileSize = oFTPResponse.ContentLength
            ' Closed before returning so the response does not hold the connection.
            oFTPResponse.Close()

            Return nFileSize
        End Function

        REM //////////////////////////////////////////////////////////////////////
        REM //getListOfFiles
        REM //Return a file list
        REM //When an error happen, return an empty list
        Public Function getListOfFiles(Optional ByVal sFolders As String = "") As List(Of String)
            Dim oList As IList(Of String) = New List(Of String)
            Dim oFTPResponse As System.Net.FtpWebResponse
            Dim stFilesList As System.IO.Stream = Nothing
            Dim sCompleteList As String = ""
            Dim sFTPFolder As String

            ' Nothing returns an empty list, while a blank string lists the base URL itself.
            If IsNothing(sFolders) Then Return oList

            If Trim(sFolders) = "" Then
                sFTPFolder = sURL
            Else
                sFTPFolder = sURL + sFolders
            End If

            oFTP = DirectCast(System.Net.FtpWebRequest.Create(sFTPFolder), System.Net.FtpWebRequest)
            oFTP.Method = System.Net.WebRequestMethods.Ftp.ListDirectory
            oFTP.Timeout = If(nTimeOut = 0, System.Threading.Timeout.Infinite, nTimeOut)
            oFTP.UseBinary = True
            oFTP.Credentials = New System.Net.NetworkCredential(sUser, sPwd)

            ' Errors from GetResponse are not caught here and reach the caller.
            oFTPResponse = DirectCast(oFTP.GetResponse(), System.Net.FtpWebResponse)

            stFilesList = oFTPResponse.GetResponseStream()
            ' The whole listing is read, however long it is.
            sCompleteList = sCompleteList + New System.IO.StreamReader(stFilesList, System.Text.Encoding.UTF8).ReadToEnd()
            oFTPResponse.Close()

            oList = Quatevik_Tools.StrToLines(sCompleteList, True)

            If oList.Count > 0 Then
                ' The listing ends with a line end, so its last entry is empty and is dropped.
                oList.RemoveAt(oList.Count - 1)
            End If

            Return oList
        End Function
        REM //////////////////////////////////////////////////////////////////////////////////
        REM //getNatureOfFile
        REM //Check if it's a file or a folder
        REM //Return NATURE_FOLDER if it's a folder or NATURE_FILE if it's a file
        Public Function getNatureOfFile(ByVal sFile As String) As Integer
            Dim nSize As Long

            nSize = getFileSize(sFile)

            ' Any negative size counts as a folder. Unreachable or locked files and names that do
            ' not exist are therefore all classed as folders. A zero-byte file still counts as a
            ' file.
            If nSize < 0 Then
                Return NATURE_FOLDER
            End If

            Return NATURE_FILE
        End Function

        REM //////////////////////////////////////////////////////////////////////////////////
        REM //getListOfObj
        REM //Return a list of a specific nature
        Protected Function getListOfObj(ByVal nType As Integer, Optional ByVal sFolder As String = "") As List(Of String)
            Dim oList As List(Of String)
            Dim i As Integer = 0
            Dim oSubList As New List(Of String)

            oList = getListOfFiles(sFolder)

            ' Each entry costs one SIZE request on top of the listing. ImportFiles calls both
            ' getListOfTrueFiles and getListOfTrueFolders, so every entry is listed and probed
            ' twice.
            While i < oList.Count
                If getNatureOfFile(sFolder + "/" + oList(i)) = nType Then
                    oSubList.Add(oList(i))
                End If
                i = i + 1
            End While

            Return oSubList
        End Function
        REM //////////////////////////////////////////////////////////////////////////////////
        REM //getListOfTrueFiles
        REM //Return the list of file only
        Public Function getListOfTrueFiles(Optional ByVal sFolder As String = "") As List(Of String)
            Return getListOfObj(NATURE_FILE, sFolder)
        End Function
        REM //////////////////////////////////////////////////////////////////////////////////
        REM //getListOfTrueFolders
        REM //Return the list of folder only
        Public Function getListOfTrueFolders(Optional ByVal sFolder As String = "") As List(Of String)
            Return getListOfObj(NATURE_FOLDER, sFolder)
        End Function
        REM ///////////////////////////////////////////////////////////////////////////////
        REM //open
        REM //Open the FTP
        REM //Becarrefull : no test have been made before open
        REM //The reason is the will to create a generic FTP object to be able to use it
        REM //in more situations.
        Public Function open() As Boolean
            If bOpen Then Return False

            If sURL = "" Then Return False

            REM //Keep alive
            oFTP = DirectCast(System.Net.FtpWebRequest.Create(sURL), System.Net.FtpWebRequest)

            REM //Mode
            oFTP.UseBinary = True

            Return True
        End Function

        REM ///////////////////////////////////////////////////////////////////////////////
        REM //close
        REM //Close the FTP
        REM //Note : No need to do something on particular case but may be canceling
        REM //file to be uploading or downloading
        Public Function close() As Boolean
            If Not bOpen Then Return False

            Return False
        End Function

        REM ///////////////////////////////////////////////////////////////////////////////////////////////////
        REM //importFile
        REM //Copy and an external file to a local file
        REM //sFilename is the name of a file in the FTP
        REM //sCopyName is the name of the copy on the machine from where the program is executed
        REM //PG_DL is the download progress bar
        REM //if the file dont exist, return false
        Public Function ImportFile(ByVal sFilename As String, ByVal sCopyName As String, Optional ByVal PG_DL As System.Windows.Forms.ProgressBar = Nothing) As Boolean

            Dim sDownloadFolder As String = ""
            Dim stDownLoadedFile As System.IO.Stream = Nothing
            Dim bufferf As Byte()
            Dim nReadLegth As Integer = 0
            Dim oFileStream As System.IO.FileStream
            Dim oFTPResponse As System.Net.FtpWebResponse
            Dim nSize As Long = 0
            Dim nSizeReaded As Long = 0
            Dim nPercent As Integer = 0

            If IsNothing(sFilename) Then Return False
            If Trim(sFilename) = "" Then Return False

            If IsNothing(sCopyName) Then Return False
            If Trim(sCopyName) = "" Then Return False

            REM //I dont need to read the size but it's an error control
            REM //If it's impossible to have a test of size. I will take that the file is lock on the ftp
            REM //and we cannot download it.
            nSize = getFileSize(sFilename)
            ' Both zero and negative sizes are rejected, so an empty remote file is never
            ' downloaded. The check also keeps nSize nonzero for the division in the loop.
            If nSize <= 0 Then Return False


            sDownloadFolder = sURL + sFilename

            oFTP = DirectCast(System.Net.FtpWebRequest.Create(sDownloadFolder), System.Net.FtpWebRequest)
            oFTP.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            oFTP.Timeout = If(nTimeOut = 0, System.Threading.Timeout.Infinite, nTimeOut)
            oFTP.UseBinary = True
            oFTP.Credentials = New System.Net.NetworkCredential(sUser, sPwd)

            REM //I hope you understand all of this ^^
            oFTPResponse = DirectCast(oFTP.GetResponse(), System.Net.FtpWebResponse)
            stDownLoadedFile = oFTPResponse.GetResponseStream()
            ' File.Create truncates any existing file at sCopyName.
            oFileStream = File.Create(sCopyName)

            Quatevik_Tools.PGZero(PG_DL, 100)

            bufferf = New Byte(4095) {}

            ' nReadLegth is primed to 1 so the body runs at least once. The final Read returns 0,
            ' writes nothing and ends the loop.
            nReadLegth = 1

            While (nReadLegth > 0)
                nReadLegth = stDownLoadedFile.Read(bufferf, 0, bufferf.Length)
                oFileStream.Write(bufferf, 0, nReadLegth)


                oFileStream.Flush()

                nSizeReaded = nSizeReaded + nReadLegth
                ' nSize is a Long, so the multiplication does not overflow, and / yields a Double.
                ' For example, 4096 of 10000 bytes gives 40.96, which CInt rounds to 41. If the
                ' stream is longer than the reported size, the value passes 100.
                nPercent = CInt((nSizeReaded * 100) / nSize)
                Quatevik_Tools.PGSet(PG_DL, nPercent)

            End While

            REM //set ProgressBar to full
            Quatevik_Tools.PGZero(PG_DL, 100)

            REM //Close everything
            oFTPResponse.Close()
            ' The response is closed before the local file.
            oFileStream.Close()

            Return True
        End Function


        REM ///////////////////////////////////////////////////////////////////////////////
        REM //ImportFiles
        REM //Copy an external folder to a local file
        REM //sFolder is the name of a file in the FTP
        REM //sCopyName is the name of the copy on the machine from where the program is executed
        REM //PG_Total is the number of file downloaded
        REM //PG_DL is the download progress bar
        REM //if the file dont exist, return false
        Public Function ImportFiles(ByVal sFolder As String, ByVal sCopyName As String, _
                                    Optional ByVal PG_Total As System.Windows.Forms.ProgressBar = Nothing, _
                                    Optional ByVal PG_DL As System.Windows.Forms.ProgressBar = Nothing) As Boolean
            Dim i As Integer = 0
            Dim oListFolder As IList(Of String)
            Dim oListFiles As IList(Of String)

            ' The remote listing and probing happen before any local folder is created.
            oListFolder = getListOfTrueFolders(sFolder)
            oListFiles = getListOfTrueFiles(sFolder)

            REM //If folder is not existing, try to create it
            If Not Directory.Exists(sCopyName) Then
                REM //if the application cant create the directory, download folder fail
                Directory.CreateDirectory(sCopyName)
                ' CreateDirectory raises an exception for most failures, and that exception is not
                ' caught here.
                If Not Directory.Exists(sCopyName) Then
                    MsgBox("Ivalid directory " + sCopyName, MsgBoxStyle.Critical, "Public Class QUATEVIK_FTP, Public Function ImportFiles")
                    Return False
                End If
            End If

            ' The bar counts one step per file and one per subfolder, however large that subfolder
            ' is.
            Quatevik_Tools.PGZero(PG_Total, oListFiles.Count + oListFolder.Count)

            REM //Download all file from the main dir
            While i < oListFiles.Count
                ' A listed name holding ".." or a rooted path would resolve outside sCopyName.
                ' Such an entry is reported as failed and skipped. OrElse keeps ImportFile from
                ' running when the check fails.
                If Not isInsideFolder(sCopyName, Path.Combine(sCopyName, oListFiles(i))) OrElse _
                   Not ImportFile(sFolder + "/" + oListFiles(i), Path.Combine(sCopyName, oListFiles(i)), PG_DL) Then
                    ' A failed file shows a message and the loop continues. The function still
                    ' returns True.
                    MsgBox("Download File " + sFolder + "/" + oListFiles(i) + " ... Failed", MsgBoxStyle.Critical, "Public Class QUATEVIK_FTP, Public Function ImportFiles")
                End If
                Quatevik_Tools.PGPlus(PG_Total, 1)
                i = i + 1
            End While

            REM //Download all sub directory
            i = 0
            While i < oListFolder.Count
                If Not isInsideFolder(sCopyName, Path.Combine(sCopyName, oListFolder(i))) OrElse _
                   Not ImportFiles(sFolder + "/" + oListFolder(i) + "/", Path.Combine(sCopyName, oListFolder(i)), Nothing, PG_DL) Then
                    MsgBox("Download Sub Directory " + sFolder + "/" + oListFolder(i) + " ... Failed", MsgBoxStyle.Critical, "Public Class QUATEVIK_FTP, Public Function ImportFiles")
                End If
                Quatevik_Tools.PGPlus(PG_Total, 1)
                i = i + 1
            End While

            Quatevik_Tools.PGZero(PG_Total, 100)

            Return True
        End Function

        REM ///////////////////////////////////////////////////////////////////////////////
        REM //isInsideFolder
        REM //True if sPath resolves to a location below the folder sBase
        Private Function isInsideFolder(ByVal sBase As String, ByVal sPath As String) As Boolean
            Try
                ' A separator is appended so a sibling does not count as inside. Base "C:\dl"
                ' becomes "C:\dl\", so "C:\dl2\x" is rejected. The base folder itself is rejected
                ' too, because "C:\dl" does not start with "C:\dl\".
                Dim sFullBase As String = Path.GetFullPath(sBase).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) + Path.DirectorySeparatorChar
                Dim sFullPath As String = Path.GetFullPath(sPath)
                ' Comparison ignores case, as Windows paths do.
                Return sFullPath.StartsWith(sFullBase, StringComparison.OrdinalIgnoreCase)
            Catch x As Exception
                ' Paths that GetFullPath cannot resolve count as outside.
                Return False
            End Try
        End Function

        REM //////////////////////////////////////////////////////////////////////////////////////////
        REM //Constructors 
        Sub New()
            REM//do nothing
        End Sub

        REM //////////////////////////////////////////////////////////////////////
        REM //
        REM //Full Constructors 
        Public Sub New(ByVal sFTPUrl As String, _
                       ByVal sFTPUsr As String, _
                       ByVal sFTPPwd As String, _
                       Optional ByVal nFTPTimeout As Integer = 0)

            ' Setter results are ignored. A rejected value leaves that field at its default.
            setUrl(sFTPUrl)
            setPassword(sFTPPwd)
            setUser(sFTPUsr)
            setTimeOut(nFTPTimeout)

        End Sub
    End Class

End Namespace
