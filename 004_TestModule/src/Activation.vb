' Runs a product activation window with two routes. In the online route, the activation key for
' the current product id is downloaded and checked, an activation file is written, a profile file
' is fetched, and the main test form opens. In the manual route, the order number, product id and
' email are read from the embedded web form, validated, and written to a request text file for the
' user to email. The helper functions ValidateString, CountChars, IsAlphaNum and IsValidEmail
' serve only the manual route. ProgramData_Path gives every local file its folder, and closing
' this window shows Reg again.
Imports System.Net
Imports System.IO
Imports System.Xml
Imports System.Security.AccessControl
Imports System.Windows.Forms.VisualStyles
Imports System.Threading.Thread
Imports clsRegistration

Public Class Activation
    ''' <summary>
    ''' Joins the machine-wide common application data folder with a fixed subfolder. The request
    ''' file, the downloaded key XML, the activation file and the profile file all sit under this
    ''' one root, so changing it moves all of them together.
    ''' </summary>
    Private Function ProgramData_Path()
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BravavioEnterprise"
    End Function

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Reg.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Walks the string one character at a time using 1-based Mid$ and InStr, and fails on the
    ''' first character not in strAllowed. An empty string passes because the loop never runs. For
    ''' example, "AB-12" gives True and "AB 12" gives False, since a space is not allowed.
    ''' </summary>
    Function ValidateString(ByVal strString As String) As Boolean
        Dim strAllowed As String
        Dim strChar As String
        Dim intCtr As Integer
        strAllowed = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789_-"
        For intCtr = 1 To Len(strString)
            strChar = Mid$(strString, intCtr, 1)
            If InStr(strAllowed, strChar) = 0 Then
                Return False
            End If
        Next intCtr
        Return True
    End Function
    ''' <summary>
    ''' Counts how many single characters in sText equal iCharacter. For example, CountChars("AAB",
    ''' "A") returns 2.
    ''' </summary>
    Public Function CountChars(ByVal sText As String, _
    ByVal iCharacter As String) As Long
        Dim sCheck As String
        Dim iCharCtr As Integer
        Dim iCharCount As Integer
        iCharCount = 0

        For iCharCtr = 1 To Len(sText)
            sCheck = Mid$(sText, iCharCtr, 1)

            If sCheck = iCharacter Then
                iCharCount = iCharCount + 1
            End If
        Next
        CountChars = iCharCount
    End Function
    Function IsAlphaNum(ByVal sString As String) As Boolean
        ' The pattern matches when any character falls outside digits, letters, dot, @, underscore
        ' and hyphen. A match therefore means the string is rejected.
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        Else
            IsAlphaNum = True
        End If
    End Function

    Function IsValidEmail(ByVal Email As String) As Boolean
        If IsAlphaNum(Email) = True Then
            IsValidEmail = True
            Dim AtPos, LPPos, Dot2LPPos, Dot2RDPos, FDotAtPos As Integer
            Dim AtSignCount, SpaceCount As Integer
            SpaceCount = InStr(1, Email, " ", vbTextCompare)
            AtSignCount = InStrRev(Email, "@", -1, vbTextCompare)
            AtPos = InStr(1, Email, "@", vbTextCompare)
            FDotAtPos = InStr(1, Email, "@.", vbTextCompare)
            Dot2RDPos = InStr(1, Email, ".@", vbTextCompare)
            LPPos = InStr(AtPos + 2, Email, ".", vbTextCompare)
            Dot2LPPos = InStr(AtPos + 2, Email, "..", vbTextCompare)
            If FDotAtPos > 0 Or Dot2RDPos > 0 Or AtSignCount <> AtPos Or SpaceCount > 0 Or AtPos = 0 Or LPPos = 0 Or Dot2LPPos > 0 Or Strings.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If

    End Function
    ''' <summary>
    ''' Append is False, so an existing file is overwritten. The contents plus a trailing CRLF are
    ''' written in the system default encoding, and the function always returns 0.
    ''' </summary>
    Function writefile(ByVal filename As String, _
                       ByVal contents As String)
        Dim append As Boolean = False
        Dim objWriter = New StreamWriter(filename, append, System.Text.Encoding.Default)
        objWriter.Write(contents)
        objWriter.Write(vbCrLf)
        objWriter.Close()
        Return 0
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and the first failure shows a message and stops. If the browser
    ''' is still on the submission page, the form fields are not read at all.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim Orderid As HtmlElement
        Dim Productid As HtmlElement
        Dim EmailID As HtmlElement


        Dim doc As HtmlDocument = WebBrowser1.Document
        If Trim(doc.Url.ToString()) = Trim("https://www.registration.example/submit3.php") Then
            MsgBox("Please go to Online activation form and then use this option", MsgBoxStyle.Exclamation, "Fill the Form")
            Exit Sub
        End If

        Orderid = WebBrowser1.Document.GetElementById("Orderid")
        Dim OrderNumber As String = Orderid.GetAttribute("Value")

        Productid = WebBrowser1.Document.GetElementById("productid")
        Dim ProdID As String = Productid.GetAttribute("Value")

        EmailID = WebBrowser1.Document.GetElementById("email")
        Dim UserEmail As String = EmailID.GetAttribute("value")

        If OrderNumber = "" Then
            MsgBox("Please enter the Order Reference Number", MsgBoxStyle.Exclamation, "Enter Order Reference Number")
            Exit Sub
        End If

        If ProdID = OrderNumber Then
            MsgBox("Product id and Order Reference Number cannot be same", MsgBoxStyle.Exclamation, "Invalid Order Reference Number")
            Exit Sub
        End If

        ' The length limit applies to the trimmed value, but ValidateString below sees the
        ' untrimmed one. This means leading or trailing spaces are still rejected there.
        If Len(Trim(OrderNumber)) > 30 Then
            MsgBox("Order Reference Number cannot be grater than 30 digits", MsgBoxStyle.Exclamation, "Invalid Order Reference Number")
            Exit Sub
        End If
        'check for special characters
        If ValidateString(OrderNumber) = False Then
            MsgBox("Please check the Order Reference Number", MsgBoxStyle.Exclamation, "Invalid Order Reference Number")
            Exit Sub
        End If

        ' Compares the trimmed length with how often the first character occurs. "AAAA" gives 4
        ' against 4 and is rejected, while "AAAB" gives 4 against 3 and passes.
        If Len(Trim(OrderNumber)) = CInt(CountChars(OrderNumber, Mid(OrderNumber, 1, 1))) Then
            MsgBox("All characters in Order Reference Number cannot be same", MsgBoxStyle.Exclamation, "Invalid order Reference Number")
            Exit Sub
        End If
        If UserEmail = "" Then
            MsgBox("Please Enter the Email", MsgBoxStyle.Exclamation, "Enter Email id")
            Exit Sub
        End If
        'Check For Min Size
        If Len(Trim(UserEmail)) < 8 Then
            MsgBox("Email cannot be less than 8 characters", MsgBoxStyle.Exclamation, "Invalid Email id")
            Exit Sub
        End If
        If Len(Trim(UserEmail)) > 60 Then
            MsgBox("Email cannot be greater than 60 characters", MsgBoxStyle.Exclamation, "Invalid Email id")
            Exit Sub
        End If
        'Validate Email
        If IsValidEmail(UserEmail) = False Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
            Exit Sub
        End If


        Dim retval As Integer
        Dim country As String
        Dim language As String
        ' The system default locale id is passed to GetUserLocaleInfo twice, producing the country
        ' and language strings that are written into the request file.
        retval = GetSystemDefaultLCID()
        'findout country
        country = GetUserLocaleInfo(retval, 4098)
        language = GetUserLocaleInfo(retval, 4097)
        Dim str1 As String
        Dim str2 As String
        Dim str3 As String
        Dim filepath As String
        Dim str5 As String
        str1 = "Please copy and paste the information below in to the e-mail body.Please mention the Subject of the mail as Request for Activation Key For BRAVAVIO Enterprise Edition."
        str2 = "and send the e-mail to cs@registration.example"
        str3 = "You will receive activation key in your e-mail id within 24 hours."
        ' This path is both where the request is written and a field inside the request body.
        filepath = ProgramData_Path() & "\ProductCode.txt"
        'same data written to the 'write file

        str5 = "Product version : 1.0.0"
        ' The body is three instruction lines and a blank line, then one labelled field per line,
        ' ending with the version line. writefile adds one more CRLF at the end.
        writefile(ProgramData_Path() & "\ProductCode.txt", (str1 & vbCrLf & str2 & vbCrLf & str3 & vbCrLf & vbCrLf + ("E-mail ID:") & UserEmail & vbCrLf + ("Order Reference Number:") & OrderNumber & vbCrLf + ("Product ID:") & ProdID & vbCrLf + ("Country: ") & country & vbCrLf + ("Locale Language: ") & language & vbCrLf + ("File Path: ") & filepath & vbCrLf & str5))
        If MsgBox("Details written to file " & vbCrLf & ProgramData_Path() & "\ProductCode.txt" & vbCrLf & "Do you want to open file to view?", MsgBoxStyle.YesNo, "Print To File") = MsgBoxResult.Yes Then
            Dim myfilename As String
            Dim filename As String
            filename = ProgramData_Path() & "\ProductCode.txt"
            ' The path is wrapped in quotes so that spaces in the folder path do not split the
            ' Shell command line.
            myfilename = "notepad """ & filename & """"
            Shell(myfilename, AppWinStyle.NormalFocus)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Fetches the profile text file named after the product id into the user subfolder. It returns
    ''' False when no network interface is reported or when Reg.GetFile reports failure.
    ''' </summary>
    Public Function GetEmailFile() As Boolean
        Dim ProdID As String = Reg.GetProdID()
        Dim LocalFile As String = ProgramData_Path() & "\user\actinfo.txt"
        Dim ServerFile As String = "https://www.registration.example/EmailFiles/" & ProdID & ".txt"
        If NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            ' This sets TLS 1.2 on ServicePointManager, which affects every later request in the
            ' process, not just this download.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            If Reg.GetFile(ServerFile, LocalFile) = True Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Key download, XML read, local file delete, key check, activation file write, profile
    ''' download, then the main form. Each step runs only if the one before succeeded.
    ''' </summary>
    Private Sub cmdContinue_Click(sender As Object, e As EventArgs) Handles cmdContinue.Click

        Dim ProdID As String = Reg.GetProdID()
        Dim LocalFile As String = ProgramData_Path() & "\" & ProdID & ".xml"
        Dim ServerFile As String = "https://www.registration.example/KeysNew/" & ProdID & ".xml"
        'Check Internet availability
        If NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            If Reg.GetFile(ServerFile, LocalFile) = True Then
                Dim xmlDoc As New XmlDocument
                Dim xmlnode As XmlNodeList
                Dim xNode As XmlNode
                Dim Key As String = ""
                ' With no resolver, the downloaded XML is loaded without fetching external
                ' resources it might reference.
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(LocalFile)
                ' The path selects only a root element named Order. The key is the text of its
                ' third child node (index 2). If nothing matches, Key stays empty and goes on to
                ' the validity check as is.
                xmlnode = xmlDoc.SelectNodes("/Order")
                For Each xNode In xmlnode
                    Key = xNode.ChildNodes.Item(2).InnerText
                Next

                Dim strKey As String = Reg.RemoveAllSpaces(Key)

                ' The downloaded key file is deleted right after reading, before the key is
                ' checked, so it does not remain on disk whatever the outcome.
                Kill(LocalFile)
                Dim strPath As String = My.Application.Info.DirectoryPath

                ' The first character of the install directory path is taken as the drive value
                ' passed to both IsKeyValid and WritePassFile.
                Dim strDrive As String = strPath.Substring(0, 1)

                Dim strPId As String = Reg.GetPID()

                Dim blnResult As Boolean = False
                Dim objReg As New RegistrationClass
                blnResult = objReg.IsKeyValid(strKey, strPId, strDrive)

                If blnResult = True Then
                    Dim xObj As New RegistrationClass
                    Dim blnWriteFile As Boolean = False
                    blnWriteFile = xObj.WritePassFile(strPId, ProgramData_Path(), strDrive)
                    If blnWriteFile = True Then
                        ' The profile download happens only after the activation file is written.
                        ' If it fails, the window stays open and no main form is shown.
                        Dim blnDownload As Boolean = GetEmailFile()
                        If blnDownload = True Then
                            Me.Dispose()
                            Dim MyLogin As New frmTestModule
                            MyLogin.Show()
                        Else
                            MsgBox("Could not download profile information", vbInformation, "Get Profile Information")
                        End If


                    Else
                        MsgBox("Error in wirting activation File", vbInformation, "Write Error")
                    End If
                Else
                    MsgBox("Activation Key Error.You can use 'Print To File' option for manual activation", vbCritical, "Activation key Error")
                End If
            Else
                MsgBox("Please request for the activation key first using above form", MsgBoxStyle.Information, "Activation Key Not Requested")
            End If
        Else
            MsgBox("Please check your internet connection." & "You can use 'Print To File' option for manual activation", MsgBoxStyle.Exclamation, "No Internet Connection")
        End If

    End Sub

    ''' <summary>
    ''' Any close of this window shows Reg again. cmdClose also calls Reg.Show before closing, so
    ''' that path shows Reg twice.
    ''' </summary>
    Private Sub Activation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Reg.Show()
    End Sub

    ''' <summary>
    ''' Opening a read stream to a public web page is used as the connectivity test. Any exception
    ''' gives False, and the stream is closed unread when the Using block ends.
    ''' </summary>
    Shared Function CheckForInternetConnection() As Boolean
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If CheckForInternetConnection() = True Then
            Dim WebLink As String = "https://www.vendor.example/BRAVAVIO/bravavio-activation-procedure.html#one"
            ' The activation procedure page is opened through xdg-open only after the connectivity
            ' check succeeds.
            Process.Start("xdg-open", WebLink)
        Else
            MessageBox.Show("Please check your Internet connection", "No Internet Connection")
            Exit Sub
        End If



    End Sub


End Class
