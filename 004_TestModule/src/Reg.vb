' Decides whether the test module starts as a trial or as the activated full version. A machine
' code is built from a product code read from a local Jet database, the volume serial of the
' program's drive and a fragment of the baseboard serial. That code is shown to the user and names
' the files fetched from a remote server. Activation itself is judged by the external registration
' class. An existing key file is re-checked on load and on each full-version request; otherwise a
' typed or downloaded key is validated, a key file is written and profile data is downloaded
' before the test form opens.
Imports System.Windows.Forms
Imports clsRegistration
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports WinForms = System.Windows.Forms
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Xml
Imports System.Diagnostics
Public Class Reg

    ''' <summary>
    ''' Builds the shared data folder under the all-users application data directory, which holds
    ''' the database, the key file, the downloaded key XML and the profile text. With no declared
    ''' return type the path comes back as Object.
    ''' </summary>
    Private Function ProgramData_Path()
        Dim programDataPath As String

        programDataPath = Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"

        Return programDataPath
    End Function

    ''' <summary>
    ''' Asks once and then ends the whole process with exit code 0; answering No leaves the window
    ''' as it is.
    ''' </summary>
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Dim response As MsgBoxResult
        response = MsgBox("Do you want to exit?", MsgBoxStyle.YesNo, "Exit")
        If response = MsgBoxResult.Yes Then    ' User chose Yes.
            Environment.Exit(0)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Only a close started by the user asks for confirmation. Closes for any other reason, such as
    ''' the Application.Exit call below, fall through the Select with Cancel untouched and proceed
    ''' without a question.
    ''' </summary>
    Private Sub Reg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim response As MsgBoxResult
                response = MsgBox("Do you want to exit?", MsgBoxStyle.YesNo, "Exit")
                If response = MsgBoxResult.Yes Then    ' User chose Yes.
                    Me.Dispose(False)
                    ' Application.Exit closes every open form and ends the message loop, so hidden
                    ' forms do not keep the program alive.
                    Application.Exit()
                    e.Cancel = False
                Else
                    e.Cancel = True    ' For any other choice, don't close.
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs on every change of rdoDemo, both when it becomes checked and when it becomes unchecked,
    ''' so it disables and empties the key area without looking at Checked; only rdoFull's handler
    ''' turns it back on.
    ''' </summary>
    Private Sub rdoDemo_CheckedChanged(sender As Object, e As EventArgs) Handles rdoDemo.CheckedChanged
        Panel2.Enabled = False
        Label2.Enabled = False
        Label3.Enabled = False
        Label4.Enabled = False
        txtProduct.Enabled = False
        TextBox1.Enabled = False
        TextBox2.Enabled = False
        TextBox3.Enabled = False
        TextBox4.Enabled = False
        txtProduct.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    Private Sub rdoFull_CheckedChanged(sender As Object, e As EventArgs) Handles rdoFull.CheckedChanged
        ' Ignores the unchecked transition, so leaving the full option does nothing here.
        If rdoFull.Checked = True Then

            Dim KeyFileLoc As String
            KeyFileLoc = ProgramData_Path() & "\user\PassFile.enc"
            Dim File1 As String = KeyFileLoc
            ' An existing key file means the machine was activated before, so it is re-validated
            ' instead of asking for a key.
            If System.IO.File.Exists(File1) = True Then
                'proceed to check registration file
                Dim strProdCode As String
                strProdCode = GetProdID()
                Dim strPID As String
                strPID = GetPID()
                Dim DriveName As String

                Dim PName As String
                PName = My.Application.Info.DirectoryPath

                ' The drive letter is the first character of the install folder, e.g.
                ' "C:\Apps\Test" gives "C".
                DriveName = PName.Substring(0, 1)

                Dim VarValid As Boolean
                VarValid = False

                Dim regSwitch As New clsRegistration.RegistrationClass

                ' Validation receives the plain product code from GetPID, not the machine code,
                ' together with the data folder and drive letter.
                VarValid = regSwitch.IsMainValid(strPID, ProgramData_Path, DriveName)

                If VarValid = True Then
                    MsgBox("Activation Key is valid.Launching the full version", MsgBoxStyle.OkOnly, "Launch full version")
                    ' Hide rather than Close keeps this form and its handlers alive while the test
                    ' form runs.
                    Me.Hide()
                    Dim nReg As New frmTestModule
                    nReg.Show()
                Else
                    MsgBox("Key file error.Please contact support for assistance", MsgBoxStyle.Critical, "Key File Error")
                    Exit Sub
                End If

            Else
                'present the user registration form
                Panel2.Enabled = True
                Label2.Enabled = True
                Label3.Enabled = True
                Label4.Enabled = True
                txtProduct.Enabled = True
                TextBox1.Enabled = True
                TextBox2.Enabled = True
                TextBox3.Enabled = True
                TextBox4.Enabled = True
                ' Shows the machine code so the user can quote it when obtaining a key.
                txtProduct.Text = GetProdID()
                MsgBox("Please Enter the Actvation Key")
                TextBox1.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads Product_Code for the row named 'ITE' and returns it trimmed. If several rows match,
    ''' the last one read wins; if none match, the result is an empty string.
    ''' </summary>
    Public Function GetPID() As String
        Dim PID As String = ""
        Dim ProdID As String = ""
        Dim DriveVol As String = ""

        Dim DBConn As OleDbConnection
        Dim DBCmd As OleDbCommand
        Dim strSql As String
        Dim DBReader As OleDbDataReader

        DBConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
        DBConn.Open()

        'read product name
        Dim strProductName As String
        Dim strProductCode As String

        strSql = "Select Product_Code from CodeInfo where Product_Name ='ITE'"

        DBCmd = New OleDbCommand(strSql, DBConn)
        DBReader = DBCmd.ExecuteReader

        While DBReader.Read
            ProdID = DBReader(0)

        End While
        DBConn.Close()
        GetPID = Trim(ProdID)

    End Function
    ''' <summary>
    ''' Builds the machine code: product code, then the drive volume serial, then the baseboard
    ''' serial fragment, with all spaces removed. For example "ITE01", "123456" and "5678" give
    ''' "ITE011234565678".
    ''' </summary>
    Public Function GetProdID() As String
        Dim ProdID As String = ""
        Dim DriveVol As String = ""
        Dim PID As String = ""
        Dim BiosSNo As String = ""

        Dim DBConn As OleDbConnection
        Dim DBCmd As OleDbCommand
        Dim strSql As String
        Dim DBReader As OleDbDataReader

        DBConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ProgramData_Path() & "\ExamDetails.mdb;Persist Security Info=True;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
        DBConn.Open()

        'read product name
        Dim strProductName As String
        Dim strProductCode As String

        strSql = "Select Product_Code from CodeInfo where Product_Name ='ITE'"

        DBCmd = New OleDbCommand(strSql, DBConn)
        DBReader = DBCmd.ExecuteReader

        While DBReader.Read
            ProdID = DBReader(0)

        End While
        DBConn.Close()

        ' These two hardware parts make the code differ from one machine or drive to another while
        ' the product code stays fixed.
        DriveVol = GetDriveVolumeNumber()
        BiosSNo = GetBIOSSerialNumber()
        PID = Trim(ProdID) + Trim(DriveVol) + RemoveAllSpaces(BiosSNo)

        GetProdID = RemoveAllSpaces(PID)
    End Function

    ''' <summary>
    ''' Returns up to four characters from the baseboard serial reported by WMI, or "AAAA" when
    ''' there is no board instance, the serial is empty or any step throws.
    ''' </summary>
    Private Function GetBIOSSerialNumber() As String
        Dim strSerialNo As String = ""
        Try
            Dim winQuery As ManagementClass = New ManagementClass("Win32_BaseBoard")
            Dim outputList As ManagementObjectCollection = winQuery.GetInstances()
            If outputList.Count > 0 Then
                strSerialNo = outputList(0)("SerialNumber")
                ' Keeps letters and digits only, e.g. "AB-1234 5678" becomes "AB12345678".
                strSerialNo = Regex.Replace(strSerialNo, "[^A-Za-z0-9]", "")
                If strSerialNo.Length > 0 Then
                    ' Drops the first two characters and then keeps the last four, so "AB12345678"
                    ' gives "5678". A one-character serial makes Substring throw and ends as
                    ' "AAAA"; a two-character serial leaves an empty string.
                    strSerialNo = strSerialNo.Substring(2)
                    Select Case strSerialNo.Length
                        Case Is > 4
                            strSerialNo = strSerialNo.Substring(strSerialNo.Length - 4)
                        Case Else
                            strSerialNo = strSerialNo
                    End Select
                Else
                    strSerialNo = "AAAA"
                End If
            Else
                strSerialNo = "AAAA"
            End If

        Catch ex As Exception
            strSerialNo = "AAAA"
        End Try
        Return strSerialNo
    End Function
    ''' <summary>
    ''' Reads the given property from the first instance of a WMI class and returns its last four
    ''' characters. If that is empty or fails, it falls back to the first physical media serial, and
    ''' to "AAAA" when that is empty too.
    ''' </summary>
    Private Function GetHDD(ByVal wmiclass As String, ByVal wmiproperty As String) As String
        Dim RetVal As String = ""
        Dim strDriveSerial As String = ""
        Dim strPhysicalSerial As String = ""

        Dim wmiBase As ManagementClass = New ManagementClass(wmiclass)
        Dim moc As ManagementObjectCollection = wmiBase.GetInstances
        For Each mo As ManagementObject In moc
            ' Only the first instance is read: Exit For runs even when the value was empty, and a
            ' missing property throws on ToString and is caught as "".
            If strDriveSerial = "" Then
                Try
                    strDriveSerial = mo(wmiproperty).ToString()
                Catch ex As Exception
                    strDriveSerial = ""
                End Try


                Exit For
            End If
        Next
        If strDriveSerial = "" Then
            Dim wmiBase2 As ManagementClass = New ManagementClass("win32_physicalmedia")
            Dim moc2 As ManagementObjectCollection = wmiBase2.GetInstances
            For Each mo2 As ManagementObject In moc2
                Try
                    strPhysicalSerial = mo2("SerialNumber").ToString()
                Catch ex As Exception
                    strPhysicalSerial = ""
                End Try


                Exit For
            Next
            If strPhysicalSerial = "" Then
                RetVal = "AAAA"
            Else
                ' Short values are returned whole, e.g. "12" stays "12", while "WD-ABC9876" gives
                ' "9876".
                Select Case strPhysicalSerial.Length
                    Case Is > 4
                        RetVal = strPhysicalSerial.Substring(strPhysicalSerial.Length - 4)
                    Case Else
                        RetVal = strPhysicalSerial
                End Select
            End If
            'End of physical retrieval
        Else
            Select Case strDriveSerial.Length
                Case Is > 4
                    RetVal = strDriveSerial.Substring(strDriveSerial.Length - 4)
                Case Else
                    RetVal = strDriveSerial
            End Select
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Returns the volume serial of a drive as decimal text, taken from the drive holding the
    ''' executable when no letter is given.
    ''' </summary>
    Public Function GetDriveVolumeNumber(Optional ByVal DriveLetter As String = "") As String
        Dim objFSO As Object
        Dim objDrive As Object
        Dim lngSerialNumber As Object

        ' FileSystemObject is reached through late-bound COM calls, so member names are only
        ' checked at run time.
        objFSO = CreateObject("Scripting.FileSystemObject")

        If DriveLetter = "" Then
            objDrive = objFSO.GetDrive(objFSO.GetDriveName(Application.ExecutablePath))
        Else
            objDrive = objFSO.GetDrive(DriveLetter)
        End If
        With objDrive
            If .IsReady Then
                ' The serial can arrive negative; Math.Abs makes it positive, e.g. -123456 becomes
                ' "123456".
                lngSerialNumber = Math.Abs(.SerialNumber)
            Else
                ' A drive that is not ready yields "-1" instead of failing.
                lngSerialNumber = -1
            End If
        End With
        objDrive = Nothing
        objFSO = Nothing
        GetDriveVolumeNumber = CStr(lngSerialNumber)
    End Function

    Public Function RemoveAllSpaces(ByVal InputString As String) As String
        Dim ReturnString As String
        ' Only the space character is removed; tabs and other whitespace stay.
        ReturnString = Replace(InputString, " ", Nothing)
        Return ReturnString
    End Function

    ''' <summary>
    ''' Each key box takes eight characters, so the four boxes make a 32-character key; reaching
    ''' exactly eight moves focus on, while pasted longer text does not.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Dim codelen1 As Integer
        codelen1 = Len(TextBox1.Text)
        If codelen1 = 8 Then
            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Dim codelen1 As Integer
        codelen1 = Len(TextBox2.Text)
        If codelen1 = 8 Then
            TextBox3.Focus()
        End If
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Dim codelen1 As Integer
        codelen1 = Len(TextBox3.Text)
        If codelen1 = 8 Then
            TextBox4.Focus()
        End If
    End Sub

    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        Dim codelen1 As Integer
        codelen1 = Len(TextBox4.Text)
        If codelen1 = 8 Then
            cmdNext.Focus()
            ' Relabels the button once the last group is complete, signalling that the key can now
            ' be sent.
            cmdNext.Text = "Submit"
        End If
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click

        ' The two radio buttons are exclusive, so at most one of these two independent blocks
        ' runs.
        If rdoDemo.Checked = True Then
            MsgBox("Launching the Trial version with limited features", MsgBoxStyle.Information, "Launch Trial version")
            Me.Hide()
            Dim nTest As New frmTestModule
            nTest.Show()

        End If

        ' A key file present here means activation already happened, so the same re-validation as
        ' on load is used.
        If rdoFull.Checked = True Then
            Dim KeyFileLoc As String
            KeyFileLoc = ProgramData_Path() & "\user\PassFile.enc"
            Dim File1 As String = KeyFileLoc
            If System.IO.File.Exists(File1) = True Then
                'proceed to check registration file
                Dim strProdCode As String
                strProdCode = GetProdID()
                Dim strPID As String
                strPID = GetPID()
                Dim DriveName As String

                Dim PName As String
                PName = My.Application.Info.DirectoryPath

                DriveName = PName.Substring(0, 1)

                Dim VarValid As Boolean
                VarValid = False

                Dim regSwitch As New clsRegistration.RegistrationClass

                VarValid = regSwitch.IsMainValid(strPID, ProgramData_Path, DriveName)

                If VarValid = True Then
                    MsgBox("Activation Key is valid.Launching the full version", MsgBoxStyle.OkOnly, "Launch full version")
                    Me.Hide()
                    Dim nReg As New frmTestModule
                    nReg.Show()
                Else
                    MsgBox("Key file error.Please contact support for assistance", MsgBoxStyle.Critical, "Key File Error")
                    Exit Sub
                End If

            Else
                'present the user registration form
                If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Then
                    MsgBox("Please enter the Activation Key", MsgBoxStyle.OkOnly, "Enter the Key")
                    Exit Sub
                End If
                Dim ActKey As String
                ' The groups are joined in order, e.g. "AAAA1111", "BBBB2222", "CCCC3333" and
                ' "DDDD4444" become one 32-character key.
                ActKey = Trim(TextBox1.Text & TextBox2.Text & TextBox3.Text & TextBox4.Text)
                ActKey = RemoveAllSpaces(ActKey)
                Dim PName As String
                PName = My.Application.Info.DirectoryPath

                Dim Drv As String
                Drv = PName.Substring(0, 1)
                Dim ProdID As String
                ProdID = GetPID()
                Dim KeyValid As Boolean

                KeyValid = False

                Dim regSwitch As New clsRegistration.RegistrationClass

                ' The key is judged against the plain product code and drive letter, not against
                ' the full machine code.
                KeyValid = regSwitch.IsKeyValid(ActKey, ProdID, Drv)

                If KeyValid = True Then
                    Dim objreg As New clsRegistration.RegistrationClass
                    Dim PassResult As Boolean
                    PassResult = False
                    ' The key file is written before the profile download, so if that download
                    ' then fails, the next start still finds the key file and uses the
                    ' re-validation path.
                    PassResult = objreg.WritePassFile(ProdID, ProgramData_Path, Drv)
                    If PassResult = True Then
                        Dim emailresult As Boolean = GetEmailFile()
                        If emailresult = True Then
                            MsgBox("Activation Key is valid.Launching the full version", MsgBoxStyle.OkOnly, "Launch full version")
                            Me.Hide()
                            Dim nReg As New frmTestModule
                            nReg.Show()
                        Else
                            MsgBox("Could not download profile information", MsgBoxStyle.Information, "Get Profile Information")
                        End If
                    Else
                        MsgBox("Error in wirting activation File", MsgBoxStyle.Information, "Write Error")
                    End If
                Else
                    MsgBox("Please check the activation key", MsgBoxStyle.Information, "Check Activation Key")
                    TextBox1.Focus()
                End If

            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Downloads a URL into a local file and reports success. Any failure while reading or writing
    ''' returns False; the request is created before the Try, so an invalid URL throws to the caller
    ''' instead.
    ''' </summary>
    Public Function GetFile(filename As String, newFile As String) As Boolean
        ' Sets TLS 1.2 for the whole process, not just for this request.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim request As HttpWebRequest = WebRequest.Create(filename)
        Dim response As HttpWebResponse = Nothing
        Dim output As FileStream = Nothing
        Try
            response = request.GetResponse()
            Dim responseStream As IO.Stream = response.GetResponseStream()

            ' The bounds 0 to 1000000 give 1,000,001 bytes; a response longer than that keeps only
            ' its first 1,000,001 bytes.
            Dim buffer(1000000) As Byte
            Dim count As Integer = buffer.Length
            Dim offset As Integer = 0
            Dim read As Integer = 0

            ' Reads until the server ends the stream or the buffer is full, moving the offset each
            ' time, e.g. reads of 400000 and 200000 bytes leave offset at 600000.
            Do Until count <= 0
                read = responseStream.Read(buffer, offset, count)
                If read = 0 Then
                    Exit Do
                End If

                offset += read
                count -= read
            Loop

            output = New FileStream(newFile, FileMode.Create, FileAccess.Write)
            ' Only the bytes actually received are written, and the target file is created or
            ' overwritten.
            output.Write(buffer, 0, offset)
            responseStream.Close()
            output.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The Finally block closes the file and response again on the success path as well; it
            ' also covers the failure path.
            If output IsNot Nothing Then output.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function

    ''' <summary>
    ''' Fills the activation page with this machine's code and host name and saves it over
    ''' OnlineActivation.html in the install folder. It returns True whether or not anything was
    ''' replaced.
    ''' </summary>
    Function processHtml(ByVal strTxt As String) As Boolean
        Dim strQ As String

        Dim SourceReplace As String
        Dim DestReplace As String

        Dim strContents As String
        Dim strContents1 As String
        Dim strContents2 As String

        Dim strHostname As String

        Dim Hostname As String = System.Net.Dns.GetHostName()
        Dim ipEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(Hostname)
        strHostname = ipEntry.HostName

        strQ = GetProdID().ToString

        ' Turns bare line feeds into CR LF pairs before matching.
        strContents = Replace(strTxt, vbLf, vbCrLf)

        ' The page must hold the literal placeholder with value=0; once the file is saved with the
        ' real code, later runs find no placeholder and leave it unchanged.
        SourceReplace = """productid"" value=0 size=""30"""
        If InStr(strContents, SourceReplace) Then
            DestReplace = """productid"" value=" + RemoveAllSpaces(strQ) + " size=""30"""
            strContents1 = Replace(strContents, SourceReplace, DestReplace)
            SourceReplace = """nameofhost"" value=0"
            If InStr(strContents1, SourceReplace) Then
                DestReplace = """nameofhost"" value=" + strHostname
                strContents2 = Replace(strContents1, SourceReplace, DestReplace)
                ' The file is written only when both the product id and the host name placeholders
                ' are found.
                writefile1(My.Application.Info.DirectoryPath + "\OnlineActivation.html", strContents2)
            End If
        End If
        Return True

    End Function

    Public Function writefile1(filename As String, contents As String)
        Dim append As Boolean = False
        ' Append is False, so the file is overwritten; text uses the system's default ANSI code
        ' page.
        Dim str As StreamWriter = New StreamWriter(filename, append, System.Text.Encoding.Default)
        str.Write(contents)
        str.Close()
        Return 0
    End Function
    ''' <summary>
    ''' Downloads the profile text named after the machine code into the user folder as actinfo.txt.
    ''' It returns False without trying when no network interface is up.
    ''' </summary>
    Public Function GetEmailFile() As Boolean
        Dim strProdCode As String
        strProdCode = GetProdID()
        Dim file As String
        file = ProgramData_Path() & "\user\actinfo.txt"
        Dim ActEmailFile As String = "https://www.dalnofen.com/EmailFiles/" & strProdCode & ".txt"
        ' GetIsNetworkAvailable only reports that some adapter is connected, not that the server
        ' can be reached.
        If NetworkInterface.GetIsNetworkAvailable = True Then
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            If GetFile(ActEmailFile, file) = True Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Online activation: tries to fetch a key issued for this machine code and activate with it.
    ''' If no key file can be fetched, it opens the filled-in activation page instead; with no
    ''' network at all it offers manual activation.
    ''' </summary>
    Private Sub cmdFull_Click(sender As Object, e As EventArgs) Handles cmdFull.Click
        Dim myurl As String
        Dim ProdCode As String
        ProdCode = GetProdID()

        Dim myFile As String
        myFile = ProgramData_Path() & "\" & ProdCode & ".xml"

        myurl = "https://www.dalnofen.com/KeysNew/" & ProdCode & ".xml"
        If NetworkInterface.GetIsNetworkAvailable = True Then
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            If GetFile(myurl, myFile) = True Then
                Dim doc As New XmlDocument
                Dim xnList As XmlNodeList
                Dim xn As XmlNode
                Dim TempArr As String = ""

                ' Without a resolver the loader does not fetch DTDs or other external resources
                ' referenced by the XML.
                doc.XmlResolver = Nothing
                doc.Load(myFile)
                ' this part of the program should get the value Key field of the received xml file
                xnList = doc.SelectNodes("/Order")
                For Each xn In xnList
                    ' Takes the third child node of each root Order element; with several Order
                    ' nodes the last one wins, and with none the key stays empty.
                    TempArr = xn.ChildNodes.Item(2).InnerText

                Next
                Dim ActKey As String
                ActKey = RemoveAllSpaces(TempArr)
                ' The downloaded key file is deleted before validation, so it does not remain in
                ' the data folder.
                Kill(myFile)

                Dim PName As String
                PName = My.Application.Info.DirectoryPath

                Dim Drv As String
                Drv = PName.Substring(0, 1)
                Dim ProdID As String
                ProdID = GetPID()
                Dim KeyValid As Boolean

                KeyValid = False

                Dim regSwitch As New clsRegistration.RegistrationClass

                Dim ProgData As Object = ProgramData_Path()
                KeyValid = regSwitch.IsKeyValid(ActKey, ProdID, Drv)
                ' From here on the steps match the manual key path: validate, write the key file,
                ' download the profile, then open the test form.
                If KeyValid = True Then
                    Dim objreg As New clsRegistration.RegistrationClass
                    Dim PassResult As Boolean
                    PassResult = False
                    PassResult = objreg.WritePassFile(ProdID, ProgData, Drv)
                    If PassResult = True Then
                        Dim emailresult As Boolean = GetEmailFile()
                        If emailresult = True Then
                            MsgBox("You have already requested for the key.Launching the full version", MsgBoxStyle.Information, "Launch full version")
                            Me.Hide()
                            Dim nReg As New frmTestModule
                            nReg.Show()
                        Else
                            MsgBox("Could not download profile information", MsgBoxStyle.Information, "Get Profile Information")
                        End If
                    Else
                        MsgBox("Error in wirting activation File", MsgBoxStyle.Information, "Write Error")
                    End If
                End If

            Else

                ' A failed download is taken to mean no key has been issued yet, so the page for
                ' requesting one is prepared and shown.
                Dim myHtmlStr As String
                Dim HtmlStr As String

                Dim objReader As System.IO.StreamReader = System.IO.File.OpenText(My.Application.Info.DirectoryPath & "\OnlineActivation.html")
                HtmlStr = objReader.ReadToEnd()
                objReader.Close()

                processHtml(HtmlStr)

                Activation.Show()

                ' Navigates to the same file that processHtml has just rewritten, so the browser
                ' shows the machine code and host name.
                Activation.WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\OnlineActivation.html")
                Me.Hide()

            End If
        Else

            Dim response As MsgBoxResult
            response = MsgBox("you need internet connection to use this option.Would you like to do manual activation now?", MsgBoxStyle.YesNo, "No Internet Connection")
            If response = MsgBoxResult.Yes Then    ' User chose Yes.
                ' The manual route shows the machine code on the print form so it can be sent by
                ' other means.
                Print.lblpid.Text = ProdCode.ToString()
                Print.Show()
                Me.Hide()
            Else
            End If
        End If

    End Sub

    ''' <summary>
    ''' A custom banner in the install folder takes precedence over the default one.
    ''' </summary>
    Private Sub Reg_Load(sender As Object, e As EventArgs) Handles Me.Load
        'banner file existance code
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            PictureBox1.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\custombanner.png")
        Else
            PictureBox1.ImageLocation = IO.Path.GetFullPath(My.Application.Info.DirectoryPath & "\banner.png")
        End If
        'end of banner file existance code

        Dim KeyFileLoc As String
        KeyFileLoc = ProgramData_Path() & "\user\PassFile.enc"
        Dim File1 As String = KeyFileLoc
        ' Starts straight into the test form when a valid key file exists, skipping any choice on
        ' this form.
        If System.IO.File.Exists(File1) = True Then
            'proceed to check registration file
            Dim strProdCode As String
            strProdCode = GetProdID()
            Dim strPID As String
            strPID = GetPID()
            Dim DriveName As String

            Dim PName As String
            PName = My.Application.Info.DirectoryPath

            DriveName = PName.Substring(0, 1)

            Dim VarValid As Boolean
            VarValid = False

            Dim regSwitch As New clsRegistration.RegistrationClass

            VarValid = regSwitch.IsMainValid(strPID, ProgramData_Path, DriveName)

            If VarValid = True Then
                Me.Hide()
                Dim nReg As New frmTestModule
                nReg.Show()
            Else
                MsgBox("Key file error.Please contact support for assistance", MsgBoxStyle.Critical, "Key File Error")
            End If

        Else

            ' Without a key file the trial option is preselected, which through
            ' rdoDemo_CheckedChanged also disables and clears the key boxes.
            rdoDemo.Checked = True

        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim response As MsgBoxResult
        response = MsgBox("You will be now directed to our website where you can buy full version.Do you want to continue?", MsgBoxStyle.YesNo, "Purchase Full Version")
        If response = MsgBoxResult.Yes Then    ' User chose Yes.
            ' Shell runs xdg-open, which passes the purchase page to the desktop's default
            ' browser.
            Shell("xdg-open https://www.ellerix.com/BRAVAVIO/learning-assessment-software.html", vbMinimizedFocus)
        Else
            ' Declining returns the form to the trial option.
            rdoDemo.Checked = True
        End If
    End Sub

    ' Check whether the internet connection is on
    Public Shared Function CheckForInternetConnection() As Boolean
        ' Counts the connection as working only if a public web page actually opens; any
        ' exception, such as a DNS or timeout failure, returns False.
        Try
            Using client = New System.Net.WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Uses the real reachability test, unlike the adapter-only check used before downloads.
        If CheckForInternetConnection() = True Then
            ' Launch the browser
            Dim uri As String = "https://www.ellerix.com/BRAVAVIO/bravavio-activation-procedure.html"
            ' xdg-open hands the URL to the desktop's default browser.
            Diagnostics.Process.Start("xdg-open", uri)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
        End If

    End Sub
End Class
