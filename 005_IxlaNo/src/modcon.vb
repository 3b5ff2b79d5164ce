Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Device.Location
Imports System.Net

''' <summary>
''' Module-level fields here are shared by every routine below. The configuration readers fill the
''' server URL and FTP credentials, procto_accdatabase fills con, and the candidate and exam fields
''' are refilled from the database and the exam XML on each server post or upload.
''' </summary>
Module modcon
	''' <summary>
	''' Subfolder name that App_path appends to the common application-data folder. It selects which
	''' exam's local files, database and config are used.
	''' </summary>
	Public gstrexampath As String
	''' <summary>
	''' Base address of the web server. Posts go to "/desktop_login.php" under it, image entries in
	''' the gallery XML are built from it, and the URL helpers parse it. It is set by
	''' procto_setdefaultserver or check_configfileexists.
	''' </summary>
	Public gserverurl As String
	''' <summary>
	''' FTP user name for every upload and folder check. Each configuration reader overwrites it, so
	''' the last reader called wins.
	''' </summary>
	Public gstrserusername As String
	Public gstrserpasswd As String
	Public gstrsuser As String
    Public gstremailid As String
    Public gstrcname As String
    Private Watcher As GeoCoordinateWatcher
	''' <summary>
	''' Latitude text shared with the server posts. The posts replace an empty value with "NA" in
	''' place, so after one post without a fix it stays "NA" until a fix arrives.
	''' </summary>
	Public gstrlat As String
	Public gstrlong As String
	Public gstruservidfoldename As String
	''' <summary>
	''' Value written into the id element of each gallery entry. procto_writetoxmlfile reads it but
	''' never changes it.
	''' </summary>
	Public gintidcnt As Integer

	''' <summary>
	''' Exam time limit, read from the maxtime column of exampaperconf.xml and treated as seconds by
	''' functoretexamduration. It keeps its old value when the XML file is absent.
	''' </summary>
	Private intextime As Integer
	''' <summary>
	''' Raw exam name from AdminConfig, possibly in the form "main#sub". fetch_examconfxmlfile
	''' refreshes it.
	''' </summary>
	Private strexname As String
	''' <summary>
	''' The candidate's user_id, group, section and subsection from these four fields.
	''' fetch_candidandgroupname fills them, and they keep their previous values when its queries
	''' return no rows.
	''' </summary>
	Private struserid As String
	Private strgroupname As String
	Private strsecname As String
	Private strsubsectionname As String
	Public gblngeoloc As Boolean
	Public gblnscrrec As Boolean
	Public gblnimgcast As Boolean

	''' <summary>
	''' FTP login retry flags. The upload routines set blndispftplogin on an FTP 530 reply when
	''' intnumoflogin is below 5 and the user has not cancelled. Otherwise they clear it and reset
	''' the cancel flag.
	''' </summary>
	Public gblnftplogincancel As Boolean
	Public video As System.Drawing.Bitmap

    Public FinalVideo As AForge.Video.DirectShow.VideoCaptureDevice = Nothing

	Public blndispftplogin As Boolean
	Public intnumoflogin As Integer

	Public gblncameraacc As Boolean
	Public gstrcandemailid As String
	Public gstranssheetfilename As String

	''' <summary>
	''' Middle path segment of the server URL, set only as a side effect of
	''' extract_ipaddress_fromurl.
	''' </summary>
	Private strdomname As String
	Private stractiveexamid As String
	''' <summary>
	''' Id taken from the text after the first "#" in the reply to the op 7 post.
	''' </summary>
	Public gstractiveexamid As String
	Public gblnsch As Boolean
	''' <summary>
	''' Returns Object, so callers join it to strings with "&amp;". When gstrexampath is empty the
	''' result ends in a backslash, and callers then add another one.
	''' </summary>
	Function App_path() As Object
		App_path = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\BravavioEnterprise\" + gstrexampath
	End Function
	Public Sub main()

		' Registers the license for the component library before any of its controls are created.
		' Calling this late does not affect controls that already exist.
		Syncfusion.Licensing.SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY")

	End Sub
    ''' <summary>
    ''' The single shared Access connection. Every query helper below uses it, so procto_accdatabase
    ''' must have opened it first. Otherwise ExecuteReader and GetSchema fail on a missing or closed
    ''' connection.
    ''' </summary>
    Public con As OleDbConnection
    Public Sub procto_accdatabase()

        Try
            ' The Jet 4.0 provider opens the .mdb file in the exam folder. That provider exists
            ' only for 32-bit processes.
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR-DB-PASSWORD")
            con.Open()
        Catch exp As Exception
            ' On failure the user sees the message, con may hold an unopened connection, and
            ' execution carries on.
            MsgBox(exp.Message, , "Databse missing error")
        End Try

    End Sub
	Function App_programdatapath() As Object
		App_programdatapath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\BravavioEnterprise"
	End Function
	Public Sub procto_setdefaultserver()
		Dim strdefconffnawithext As String
		Dim strallstrings() As String
		Dim strdefconffpath As String
		Dim strline As String

		strdefconffnawithext = "deflogindemo.inc" 'is readin only by the software
		' The array always keeps one spare slot at the end. Each line fills the current last slot
		' and then grows the array by one, so after n lines UBound equals n. For example, three
		' lines give UBound 3, with slots 0 to 2 filled.
		ReDim strallstrings(0)
		strdefconffpath = App_programdatapath() & "\" & strdefconffnawithext
		If File.Exists(strdefconffpath) Then
			Dim fs = New FileStream(strdefconffpath, FileMode.Open, FileAccess.Read)
			Dim sr = New StreamReader(fs)
			Do While sr.Peek() <> -1
				strline = sr.ReadLine()
				strline = Trim(strline)
				' A line that is not valid Base64 makes Convert.FromBase64String throw, and
				' nothing here catches it.
				strline = base64Decode(strline)
				strallstrings(UBound(strallstrings)) = strline
				ReDim Preserve strallstrings(UBound(strallstrings) + 1)
			Loop
			sr.Close()
			If UBound(strallstrings) > 0 Then
				gstrserusername = strallstrings(1)
				gstrserpasswd = strallstrings(2)
				gserverurl = strallstrings(0)
			End If
		End If

	End Sub
	''' <summary>
	''' Turns a Base64 string back into text by reading it as UTF-8 bytes. An empty input gives zero
	''' bytes, a zero char count and an empty result string.
	''' </summary>
	Function base64Decode(ByVal sData As String) As String
		'Create UTF8 Encoding
		Dim utf8Encoding As New System.Text.UTF8Encoding()
		Dim sReturn As String
		'IMPORTANT:At this point the string must be able to fill an array
		' with each item having 6 binary values. Hence the string length
		' must be divisible by 4, otherwise the charArray cannot receive
		' all values!

		'This can be done for normal Base4 decoding to make sure that
		' the string has sufficient '=' characters at the end.
		Dim decoder As System.Text.Decoder = utf8Encoding.GetDecoder()

		' Decode
		Dim todecode_byte As Byte() = Convert.FromBase64String(sData)
		' Asks the decoder for the exact char count first, so the array is sized to hold every
		' decoded char with none left over.
		Dim charCount As Integer = decoder.GetCharCount(todecode_byte, 0, _
		todecode_byte.Length)
		Dim decoded_char As Char() = New Char(charCount - 1) {}
		decoder.GetChars(todecode_byte, 0, todecode_byte.Length, _
		decoded_char, 0)
		Dim result As New [String](decoded_char)
		base64Decode = result
	End Function
	''' <summary>
	''' Produces the inverse of base64Decode: the UTF-8 bytes of the text as Base64. For example,
	''' "ab" becomes "YWI=".
	''' </summary>
	Function base64Encode(ByVal sData As String) As String
		Try
			' Create a Byte array the length of our string
			Dim encData_byte As Byte() = New Byte(sData.Length - 1) {}
			' Encode
			encData_byte = System.Text.Encoding.UTF8.GetBytes(sData)
			' Return the encoded string
			base64Encode = Convert.ToBase64String(encData_byte)
		Catch ex As Exception
			' Any failure, including a Nothing argument reaching sData.Length, is rethrown as a
			' plain Exception carrying the original message.
			Throw New Exception("Error is base64Encode" & ex.Message)
		End Try
	End Function
	Public Function check_configfileexists() As Boolean
		Dim strconffnawithext As String
		Dim strallstrings() As String
		Dim strconffpath As String
		Dim strline As String

		strconffnawithext = "config.inc" 'is readin only by the software
		ReDim strallstrings(0)
		strconffpath = App_path() & "\" & strconffnawithext
		If File.Exists(strconffpath) Then
			Dim fs = New FileStream(strconffpath, FileMode.Open, FileAccess.Read)
			Dim sr = New StreamReader(fs)
			Do While sr.Peek() <> -1
				strline = sr.ReadLine()
				strline = Trim(strline)
				strline = base64Decode(strline)
				strallstrings(UBound(strallstrings)) = strline
				ReDim Preserve strallstrings(UBound(strallstrings) + 1)
			Loop
			sr.Close()
			' UBound equals the number of lines read (see procto_setdefaultserver), so the
			' credentials are taken only when at least four lines exist.
			If UBound(strallstrings) > 3 Then
				gstrserusername = strallstrings(1)
				gstrserpasswd = strallstrings(2)
				gserverurl = strallstrings(4)

			End If
			' Returns True whenever the file exists, even when it had too few lines to change the
			' globals.
			check_configfileexists = True

		Else
			' When the file is missing, the returned False comes with the URL and credentials all
			' cleared to empty strings.
			check_configfileexists = False
			gstrserusername = ""
			gstrserpasswd = ""
			gserverurl = ""
		End If

	End Function
	Public Sub checkfor_ftploginfile()
		Dim strline As String
		Dim strallstrings() As String
		Dim strconffnawithext As String
		Dim strconffpath As String
		strline = ""
		strconffnawithext = "ftplogindemo.enc"
		ReDim strallstrings(0)
		strconffpath = App_path() & "\" & strconffnawithext
		If File.Exists(strconffpath) Then
			Dim fs = New FileStream(strconffpath, FileMode.Open, FileAccess.Read)
			Dim sr = New StreamReader(fs)
			Do While sr.Peek() <> -1
				strline = sr.ReadLine()
				strline = Trim(strline)
				strline = base64Decode(strline)
				strallstrings(UBound(strallstrings)) = strline
				ReDim Preserve strallstrings(UBound(strallstrings) + 1)
			Loop
			sr.Close()

			If UBound(strallstrings) > 0 Then
				gstrserusername = strallstrings(0)
				gstrserpasswd = strallstrings(1)
			End If


		End If

    End Sub
	Public Function functoretfinalftppath() As String
        Dim strftpurl As String
		strftpurl = ""

        strftpurl = "ftp://exam-files.example/Laasdemo"
        functoretfinalftppath = strftpurl

    End Function
	Private Function check_ipaddress_inurl() As Boolean
		Dim straddur As String
		Dim intcolonloc As Integer
		Dim straddress As String
		Dim blnvalid As Boolean
		' lidx is a String, so each InStrRev position is stored as text and converted back to a
		' number in the comparisons and the Mid calls.
		Dim lidx As String
		straddur = gserverurl
		straddress = ""
		If straddur.Contains("//") Then
			intcolonloc = InStr(straddur, "//") 'the domain name for the while appears after the first colon
			If intcolonloc > 0 Then 'do extract the domain name which is the next word in the url
				straddress = Mid(straddur, intcolonloc + 2) 'increasing the colonlocation by 2 accounts for two / next to the colon
				lidx = InStrRev(straddress, "/") 'we have to extract till the next / seet. we proceed by reversing the cadidtring to get the last occurance of /
				If lidx > 0 Then ''there is another "/" and hence we do a reverse mid for the last occurance of / to extract the domain name.
					straddress = Mid(straddress, 1, lidx - 1)
					lidx = InStrRev(straddress, "/")
					If lidx > 0 Then
						straddress = Mid(straddress, 1, lidx - 1)
					Else

					End If
				Else

					straddress = straddress

				End If


			End If
		Else
			Exit Function
		End If
		' The host text must be a dotted IPv4 address. A name such as "example.org" gives False.
		If CheckValidate(straddress) = False Then
			check_ipaddress_inurl = False
		Else
			check_ipaddress_inurl = True
		End If
	End Function
	Public Function CheckValidate(ByVal strFindin As String) As Boolean
		Dim regex As New System.Text.RegularExpressions.Regex("^(([01]?\d\d?|2[0-4]\d|25[0-5])\.){3}([01]?\d\d?|25[0-5]|2[0-4]\d)$")
		CheckValidate = True

		If regex.IsMatch(strFindin) Then
		Else
			CheckValidate = False
		End If
		Return CheckValidate
	End Function

	Private Function extract_ipaddress_fromurl() As String
		Dim straddur As String
		Dim intcolonloc As Integer
		Dim straddress As String
		Dim lidx As String
		straddur = gserverurl
		straddress = ""
		If straddur.Contains("//") Then
			intcolonloc = InStr(straddur, "//") 'the domain name for the while appears after the first colon
			If intcolonloc > 0 Then 'do extract the domain name which is the next word in the url
				straddress = Mid(straddur, intcolonloc + 2) 'increasing the colonlocation by 2 accounts for two / next to the colon
				lidx = InStrRev(straddress, "/") 'we have to extract till the next / seet. we proceed by reversing the cadidtring to get the last occurance of /
				If lidx > 0 Then ''there is another "/" and hence we do a reverse mid for the last occurance of / to extract the domain name.
					straddress = Mid(straddress, 1, lidx - 1)
					lidx = InStrRev(straddress, "/")
					If lidx > 0 Then
						strdomname = Mid(straddress, lidx + 1)
						straddress = Mid(straddress, 1, lidx - 1)
					Else
						strdomname = ""
					End If
				Else
					straddress = straddress
				End If


			End If
		Else
			Exit Function
		End If
		extract_ipaddress_fromurl = straddress
	End Function
	Private Function ExtractDomainfromURL() As String
		Dim strdname As String
		Dim strdomainname() As String
		Dim strserstring As String
		Dim strrevserstring(,) As String
		Dim maxrowsize As Integer
		Dim minrowsize As Integer
		strdname = ""
		strserstring = gserverurl

		If strserstring.Contains("//") Then
			strdomainname = strserstring.Split(New Char() {"/"c})
			Dim x As Integer = strdomainname(2).LastIndexOf("."c)
			maxrowsize = 250
			' When the host has only one dot, or none, the backward scan finds no earlier dot and
			' the result stays an empty string.
			minrowsize = x - 1
			For i As Integer = minrowsize To 0 Step -1
                If (strdomainname(2)(i)) = "." Then
                    strdname = strdomainname(2).Substring(i + 1, strdomainname(2).Count - (i + 1))
                    Exit For
                End If
            Next
        Else
            strdname = "Unable to extract Domain information."
        End If
        ExtractDomainfromURL = strdname
    End Function
    ''' <summary>
    ''' Returns the text after the last "/" of the server URL. For example, ".../exams/demo" gives
    ''' "demo", and a URL ending in "/" gives an empty string.
    ''' </summary>
    Private Function proctoextractfoldernamefromurl() As String
        Dim strfoldername As String
        Dim strservurl As String
		Dim lidx As String
		strfoldername = ""
        strservurl = gserverurl
        lidx = InStrRev(strservurl, "/")
        If lidx > 0 Then 'there is another "/" and hence we do a reverse mid for the last occurance of / to extract the domain name.
            strfoldername = Mid(strservurl, lidx + 1)
        Else
            strfoldername = ""
		End If
		proctoextractfoldernamefromurl = strfoldername
	End Function

	''' <summary>
	''' True when the file is at most 100000 bytes. FileInfo.Length throws if the file does not
	''' exist.
	''' </summary>
	Public Function checkfor_filesize(ByVal strfilename As String) As Boolean  ''checks the file size < 100000 bytes.
		Dim contrco As New FileInfo(strfilename)
		Dim objsize As Long

		objsize = contrco.Length

		checkfor_filesize = True
		If objsize > 100000 Then
			checkfor_filesize = False
		Else

		End If
	End Function
	''' <summary>
	''' Start does not wait for a fix. The position arrives later through Watcher_StatusChanged,
	''' which uploads the location or posts the candidate details without it.
	''' </summary>
	Public Sub procto_getuserloc()
		' Each call replaces the shared Watcher. The handler reads Watcher, so it always works on
		' the most recent instance.
		Watcher = New GeoCoordinateWatcher()
		AddHandler Watcher.StatusChanged, AddressOf Watcher_StatusChanged
		Watcher.Permission.ToString()
		Watcher.Start()
        Try
            ' Checked right after Start. When the platform already reports no location data, the
            ' details are posted at once with latitude and longitude recorded as "NA".
            If Watcher.Status = GeoPositionStatus.NoData Then
                If gstruservidfoldename <> "" Then
                    save_candexamdetails_toserver()
                End If
            End If
        Catch exp As Exception

        End Try

		
	End Sub
	''' <summary>
	''' Runs on every status change. Only a Ready status with a known position yields coordinates.
	''' </summary>
	Private Sub Watcher_StatusChanged(ByVal sender As Object, ByVal e As System.Device.Location.GeoPositionStatusChangedEventArgs)
		Dim strlat As String
		Dim strlong As String
		Dim strlocation As String
		strlat = ""
		strlong = ""
		strlocation = ""

		Try
			If e.Status = GeoPositionStatus.Ready Then
				If Watcher.Position.Location.IsUnknown = True Then
					strlat = ""
					strlong = ""
				Else
					strlat = Watcher.Position.Location.Latitude.ToString
					strlong = Watcher.Position.Location.Longitude.ToString

				End If
			Else
				strlat = ""
				strlong = ""
			End If

            ' With coordinates, the watcher is disposed so no further events arrive, a location
            ' text file is uploaded by FTP, and the details are sent as an update (op 10). Every
            ' other status change, including Initializing, posts the details again as a save (op
            ' 7).
            If strlat <> "" And strlong <> "" Then
                gstrlat = strlat
                gstrlong = strlong
                Watcher.Dispose()
                If gstruservidfoldename <> "" Then
                    Call procto_upload_userloctoserver(strlat, strlong)
                    Call update_candexamdetails_toserver()
                End If
            Else
                If gstruservidfoldename <> "" Then
                    save_candexamdetails_toserver()
                End If
            End If
        Catch exp As Exception
        End Try

	End Sub
	''' <summary>
	''' Builds and posts the candidate's exam-start record to desktop_login.php with op 7. The steps
	''' run in order: fetch_examconfxmlfile fills intextime and strexname, then duration, admin id,
	''' time, IP and the candidate fields are gathered, then the form body is sent.
	''' </summary>
	Public Sub save_candexamdetails_toserver()
		''otpmethod is used as "7" for savedetails.
		Dim strexamname As String
		Dim strsubexammain As String()
		Dim stradminid As String
		Dim strtime As String
		Dim strgeolocation As String
		Dim strdate As String
		Dim strduration As String
		Dim strip As String
		Dim strresponse As String
		Dim strotpmethod As String
		Dim strdesktopvalue As String
		' This must run before the split and before functoretexamduration, because both read the
		' fields it refreshes.
		fetch_examconfxmlfile()
		' An exam name "main#sub" is split so that only "main" is sent as ExamName. A name without
		' "#" is sent whole, with the sub-name "NA".
		strsubexammain = Split(strexname, "#")
        Dim strsubexamname As String
        Dim strmainexamname As String

		If UBound(strsubexammain) > 0 Then
			strmainexamname = strsubexammain(0)
			strsubexamname = strsubexammain(1)
		Else
			strmainexamname = strexname
			strsubexamname = "NA"
		End If

		strduration = functoretexamduration()
		stradminid = functo_ret_adminid()
		' "hh" with "tt" gives 12-hour time with an AM/PM mark. In "yyyy/MM/dd" the "/" is the
		' culture's date separator, so the sent date can differ between machines.
		strtime = Date.Now.ToString("hh:mm:ss tt")
		strdate = Date.Now.ToString("yyyy/MM/dd")
		strip = GetIPAddress()
		' Runs outside the Try below, so a database error here reaches the caller.
		fetch_candidandgroupname()
		Dim strlocationstring As String
		' A Nothing value also compares equal to "" in Visual Basic, so an unset latitude becomes
		' "NA" too. The change is written back to the shared field.
		If gstrlat = "" Then
			gstrlat = "NA"
		End If
		If gstrlong = "" Then
			gstrlong = "NA"
		End If
		If strip = "" Then
			strip = "NA"
		End If

		' The GeoLocation field carries "lat,long,ip". For example, with no fix and no IPv4
		' address it is "NA,NA,NA".
		strgeolocation = gstrlat & "," & gstrlong & "," & strip
		strotpmethod = "7"

		Try

			Dim request As System.Net.HttpWebRequest
			Dim response As System.Net.WebResponse = Nothing
			Dim reader As StreamReader
			Dim address As Uri
			Dim byteData() As Byte
			Dim postReqStream As Stream
			Dim strmsg As String
			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
				' This sets TLS 1.2 for every later connection in the process, not only for this
				' request.
				System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
				address = New Uri(gserverurl & "/desktop_login.php")
				' Create the web request  
				request = DirectCast(WebRequest.Create(address), System.Net.HttpWebRequest)

				strmsg = ""
				' Each value is URL-encoded. The body starts with "&", so the form data begins
				' with an empty pair before op.
				strmsg = "&op=" & strotpmethod & "&adminid=" & WebUtility.UrlEncode(stradminid) & "&StudentID=" & WebUtility.UrlEncode(struserid) & "&GrouName=" & WebUtility.UrlEncode(strgroupname) & "&ExamName=" & WebUtility.UrlEncode(strmainexamname) & "&GeoLocation=" & WebUtility.UrlEncode(strgeolocation) & "&TimeStarted=" & WebUtility.UrlEncode(strtime) & "&Date=" & WebUtility.UrlEncode(strdate) & "&Duration=" & WebUtility.UrlEncode(strduration) & "&FolderName=" & WebUtility.UrlEncode(gstruservidfoldename) & "&sectionname=" & WebUtility.UrlEncode(strsecname) & "&subsectionname=" & WebUtility.UrlEncode(strsubsectionname)
				byteData = System.Text.Encoding.UTF8.GetBytes(strmsg)
				' Set type to POST  
				request.Method = "POST"
				request.ContentType = "application/x-www-form-urlencoded"

				' Get the request stream.  
				postReqStream = request.GetRequestStream()

				' Write the data to the request stream.  
				postReqStream.Write(byteData, 0, byteData.Length)
				postReqStream.Close()

				' Get response   
				response = request.GetResponse()
				' Get the response stream into a reader  
				postReqStream = response.GetResponseStream()
				reader = New StreamReader(postReqStream)

				' Read the whole contents and return as a string  
				Dim strres As String
				strres = reader.ReadToEnd()
				' The reply "0" is ignored. Any other reply is stored and its part after the first
				' "#" becomes gstractiveexamid.
				If strres = "0" Then
				Else
					''extract the id from the return result.
					stractiveexamid = strres
					Call procto_extract_activeid(stractiveexamid)
				End If
				reader.Close()
				postReqStream.Close()
				response.Close()
			Else

				' With no network interface available, nothing is sent and no message is shown.
				' Exceptions from the request are also swallowed below.
				Exit Sub

			End If

		Catch exp As Exception

		End Try
	End Sub

	''' <summary>
	''' Takes element 1 after splitting on "#". For example, "x#y#z" gives "y". A reply without "#"
	''' leaves gstractiveexamid as it was.
	''' </summary>
	Private Sub procto_extract_activeid(ByVal strexamid As String)

		Dim strstringarray() As String
		strstringarray = Split(strexamid, "#")
		If UBound(strstringarray) > 0 Then
			gstractiveexamid = strstringarray(1)
		End If
	End Sub
	''' <summary>
	''' Makes two lookups in order: the candidate row by e-mail gives candid and user_id, then that
	''' candid's 'cg' row in Tbl_Examgrouplink gives the group, section and subsection names.
	''' </summary>
	Private Sub fetch_candidandgroupname()
		Dim cmddet As OleDbCommand
		Dim dredet As OleDbDataReader
		Dim intcandid As Integer
		Dim strgroupid As String
		strgroupid = ""
		cmddet = New OleDbCommand("select * from Cand_Details where candemailid=?", con)
		' If() turns a Nothing e-mail into "", so the parameter always has a value.
		cmddet.Parameters.AddWithValue("?", If(gstremailid, ""))
		dredet = cmddet.ExecuteReader
		If dredet.HasRows Then
			dredet.Read()

			intcandid = dredet.Item("candid")
			struserid = dredet.Item("user_id")


		End If
		dredet.Close()
		' When no candidate row was found, intcandid is still 0, so this looks up candid 0. The
		' group fields change only if such a row exists.
		cmddet = New OleDbCommand("select * from Tbl_Examgrouplink where candid=" & intcandid & " and typeid='cg'", con)
		dredet = cmddet.ExecuteReader
		If dredet.HasRows Then
			dredet.Read()

			strgroupname = dredet.Item("groupname")
			strsecname = dredet.Item("sectionname")
			strsubsectionname = dredet.Item("subsectionname")

		End If
		dredet.Close()
	End Sub
	''' <summary>
	''' Returns "st" when the AdminConfig exam name contains "#" (a "main#sub" name) and "mt"
	''' otherwise, including for an empty table.
	''' </summary>
	Private Function functoret_mainorsubtest() As String
		Dim dre As OleDbDataReader
		Dim cmdsup As OleDbCommand
		Dim strexamname As String
		Dim strsubexammain As String()
		strexamname = ""
		cmdsup = New OleDbCommand("select ExamName from AdminConfig", con)
		dre = cmdsup.ExecuteReader
		If dre.HasRows Then
			dre.Read()
			strexamname = dre.Item(0)
		End If
		dre.Close()
		strsubexammain = Split(strexamname, "#")
		If UBound(strsubexammain) > 0 Then
			functoret_mainorsubtest = "st"
		Else
			functoret_mainorsubtest = "mt"
		End If


	End Function
	''' <summary>
	''' Resolves this machine's own name and keeps the last IPv4 address in the list, so on a host
	''' with several adapters the later entry wins. It returns an empty string when no IPv4 address
	''' is found.
	''' </summary>
	Public Function GetIPAddress() As String
		Dim strIP As String = String.Empty
		Dim strHostName As String = Nothing
		Dim strIPEntry As System.Net.IPHostEntry = Nothing
		strHostName = System.Environment.MachineName
		strIPEntry = System.Net.Dns.GetHostEntry(strHostName)

		For Each objIPAddress As System.Net.IPAddress In strIPEntry.AddressList
			If objIPAddress.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
				strIP = System.Convert.ToString(objIPAddress)
			End If
		Next

		Return strIP
	End Function
	''' <summary>
	''' Reads User_id from the first row of Singuser_login. An empty table gives "", which turns the
	''' remote folder into "User_&lt;exam&gt;".
	''' </summary>
	Public Function functo_ret_adminid() As String
		Dim dre As OleDbDataReader
		Dim cmdsup As OleDbCommand
		Dim strid As String
		strid = ""
		cmdsup = New OleDbCommand("select * from Singuser_login", con)
		dre = cmdsup.ExecuteReader
		If dre.HasRows Then
			dre.Read()
			strid = dre.Item("User_id")

		End If
		dre.Close()
		functo_ret_adminid = strid
	End Function
	''' <summary>
	''' Loads the first table of exampaperconf.xml. If several rows exist, the loop leaves intextime
	''' at the last row's maxtime. It then reloads strexname from AdminConfig.
	''' </summary>
	Private Sub fetch_examconfxmlfile()

		Dim dset As New DataSet
		Dim tbl As New DataTable
		Dim strxmlchangedpath As String
		strxmlchangedpath = App_path() & "\" & "exampaperconf.xml"
		' When the XML file is missing, tbl stays a new empty table, the loop does nothing, and
		' intextime keeps its earlier value.
		If File.Exists(App_path() & "\exampaperconf.xml") Then
			Call dset.ReadXml(App_path() & "\exampaperconf.xml")
			tbl.Rows.Clear()
			tbl = dset.Tables(0)

		End If
		For Each r As DataRow In tbl.Rows
			intextime = r.Item("maxtime")
		Next

		Dim cmdsup As OleDbCommand
		Dim dre As OleDbDataReader
		Dim strexamname As String

		strexamname = ""
		cmdsup = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
		dre = cmdsup.ExecuteReader
		If dre.HasRows = True Then
			dre.Read()
			strexamname = dre.Item(0)
		End If
		dre.Close()
		strexname = strexamname

	End Sub
	''' <summary>
	''' Formats intextime seconds as "minutes.seconds" with seconds not padded. For example, 5400
	''' gives "90.0" and 125 gives "2.5", meaning 2 minutes 5 seconds. Minute counts above 32767
	''' overflow Int16 and throw.
	''' </summary>
	Private Function functoretexamduration() As String
		Dim intminutes As Int16
		Dim intsec As Int16
		Dim strresult As String

		intminutes = intextime \ 60
		intsec = intextime Mod 60

		strresult = intminutes & "." & intsec

		functoretexamduration = strresult

	End Function
	''' <summary>
	''' Writes latitude, longitude and IP to "&lt;name&gt;_loc.txt" in the candidate's local
	''' user_video folder, replacing any earlier file, and then sends it with
	''' upload_userloctoserver. The folder must already exist, or the StreamWriter throws.
	''' </summary>
	Private Sub procto_upload_userloctoserver(ByVal strlat As String, ByVal strlong As String)

		Dim strlocfilenamer As String
		Dim strxmlfilepath As String
		Dim strcltfname As String
		Dim strip As String
		strlocfilenamer = getuniquefilenamr()
		strip = GetIPAddress()
		strlocfilenamer = strlocfilenamer & "_loc"
		strxmlfilepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strlocfilenamer & ".txt"
		strcltfname = strlocfilenamer & ".txt"
		Dim objWriter As New System.IO.StreamWriter(strxmlfilepath)
		objWriter.WriteLine("Lattitude: " & strlat)
		objWriter.WriteLine("Longitude: " & strlong)
		objWriter.WriteLine("IP Address: " & strip)
		objWriter.Close()
		Call upload_userloctoserver(strxmlfilepath, strcltfname)
	End Sub
	Private Function getuniquefilenamr() As String
		Dim strclientfname As String
		Dim objRandom As New System.Random
		strclientfname = gstremailid
		strclientfname = Replace(strclientfname, ".", "")
		strclientfname = Replace(strclientfname, "@", "")
		strclientfname = Replace(strclientfname, "-", "")
		getuniquefilenamr = strclientfname
	End Function
	''' <summary>
	''' Uploads one local file over FTP with TLS to "&lt;ftp
	''' root&gt;/User&lt;adminid&gt;_&lt;mainexam&gt;/user_video/&lt;folder&gt;/&lt;name&gt;". The
	''' exam name is re-read through fetch_examconfxmlfile so the main part matches the other
	''' uploads. Every exception is swallowed, so a failed upload is silent.
	''' </summary>
	Private Sub upload_userloctoserver(ByVal strtmpfilepath As String, ByVal strlocfname As String)

		''otpmethod is used as "20" for usercam.  
		Dim strremotePath As String
		Dim strdesktopvalue As String
		Dim stradminid As String
		Dim strexamname As String
		Dim strsubexammain As String()
		Dim strsubexamname As String
		Dim strmainexamname As String

		strremotePath = functoretfinalftppath()
		strdesktopvalue = ""
		stradminid = functo_ret_adminid()

		fetch_examconfxmlfile()
		strsubexammain = Split(strexname, "#")

		If UBound(strsubexammain) > 0 Then
			strmainexamname = strsubexammain(0)
			strsubexamname = strsubexammain(1)
		Else
			strmainexamname = strexname
			strsubexamname = "NA"
		End If
		Dim strfoldname As String
		' This remote folder name is built the same way in every upload routine, so all files for
		' one admin and main exam land together.
		strfoldname = "User" & stradminid & "_" & strmainexamname
		Dim strsourcepath As String
		strsourcepath = strtmpfilepath
		Try
			System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
			Dim request As System.Net.FtpWebRequest
			request = DirectCast(System.Net.WebRequest.Create(strremotePath & "/" & strfoldname & "/user_video/" & gstruservidfoldename & "/" & strlocfname), System.Net.FtpWebRequest)
			' The default for KeepAlive is true.  
			request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
			request.EnableSsl = True
			request.Method = System.Net.WebRequestMethods.Ftp.UploadFile

			' Copy the contents of the file to the request stream.  
			' The following process Is done to avoid file is used by another application.  
			' File.ReadAllBytes automatically opens And closes the file.  
			Dim sorcefileContents As Byte()
			sorcefileContents = File.ReadAllBytes(strsourcepath)

			' Getting request stream From above request object.  
			Dim requestStream As Stream = request.GetRequestStream()
			' Writing bytes to the request stream object to copy file to ftp location  
			requestStream.Write(sorcefileContents, 0, sorcefileContents.Length)
			requestStream.Close()
			requestStream.Dispose()

		Catch ex As Exception
		End Try
	End Sub
    ''' <summary>
    ''' Does the same as save_candexamdetails_toserver but posts op 10 once coordinates are known.
    ''' The exam name comes from functo_ret_examname before the XML refresh, and the replies "0" and
    ''' "1" are read but cause no action.
    ''' </summary>
    Private Sub update_candexamdetails_toserver()
        Dim strliveexamname As String
        Dim strsubexammain As String()
        Dim stradminid As String
        Dim strdate As String
        Dim strtime As String
        Dim strduration As String
        Dim strgeolocation As String
        Dim strip As String
        Dim strresponse As String
        Dim strotpmethod As String
        strliveexamname = functo_ret_examname()
        Dim strsubexamname As String
        Dim strmainexamname As String
        strsubexammain = Split(strliveexamname, "#")

        If UBound(strsubexammain) > 0 Then
            strmainexamname = strsubexammain(0)
            strsubexamname = strsubexammain(1)
        Else
            strmainexamname = strliveexamname
            strsubexamname = "NA"
        End If
        stradminid = functo_ret_adminid()
        strtime = Date.Now.ToString("hh:mm:ss tt")
        strdate = Date.Now.ToString("yyyy/MM/dd")
        ' Still needed even though the name is already known, because functoretexamduration relies
        ' on the intextime this refreshes.
        Call fetch_examconfxmlfile()

        strduration = functoretexamduration()
        strip = GetIPAddress()
        fetch_candidandgroupname()
        Dim strlocationstring As String
        If gstrlat = "" Then
            gstrlat = "NA"
        End If
        If gstrlong = "" Then
            gstrlong = "NA"
        End If
        If strip = "" Then
            strip = "NA"
        End If
        strgeolocation = gstrlat & "," & gstrlong & "," & strip
        strotpmethod = "10"

        Try

            Dim request As System.Net.HttpWebRequest
            Dim response As System.Net.WebResponse = Nothing
            Dim reader As StreamReader
            Dim address As Uri
            Dim byteData() As Byte
            Dim postReqStream As Stream
            Dim strmsg As String
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                address = New Uri(gserverurl & "/desktop_login.php")
                ' Create the web request  
                request = DirectCast(WebRequest.Create(address), System.Net.HttpWebRequest)

                strmsg = ""
                strmsg = "&op=" & strotpmethod & "&adminid=" & WebUtility.UrlEncode(stradminid) & "&StudentID=" & WebUtility.UrlEncode(struserid) & "&GrouName=" & WebUtility.UrlEncode(strgroupname) & "&ExamName=" & WebUtility.UrlEncode(strmainexamname) & "&GeoLocation=" & WebUtility.UrlEncode(strgeolocation) & "&TimeStarted=" & WebUtility.UrlEncode(strtime) & "&Date=" & WebUtility.UrlEncode(strdate) & "&Duration=" & WebUtility.UrlEncode(strduration) & "&FolderName=" & WebUtility.UrlEncode(gstruservidfoldename) & "&sectionname=" & WebUtility.UrlEncode(strsecname) & "&subsectionname=" & WebUtility.UrlEncode(strsubsectionname)
                byteData = System.Text.Encoding.UTF8.GetBytes(strmsg)
                ' Set type to POST  
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream.  
                postReqStream = request.GetRequestStream()

                ' Write the data to the request stream.  
                postReqStream.Write(byteData, 0, byteData.Length)
                postReqStream.Close()

                ' Get response   
                response = request.GetResponse()
                ' Get the response stream into a reader  
                postReqStream = response.GetResponseStream()
                reader = New StreamReader(postReqStream)

                ' Read the whole contents and return as a string  
                Dim strres As String
                strres = reader.ReadToEnd()
                If strres = "0" Then
                    ''insert has failed.

                ElseIf strres = "1" Then
                    ''insert succesful into DB.
                End If
                reader.Close()
                postReqStream.Close()
                response.Close()
            Else

                Exit Sub

            End If

        Catch exp As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Starts an empty gallery file "&lt;name&gt;.xml" in the candidate's folder.
    ''' procto_writetoxmlfile later inserts entries before "&lt;/root&gt;", so this must run first
    ''' or its ReadAllText throws.
    ''' </summary>
    Public Sub procto_createxmlfile()
        Dim strrandnum As String
        Dim strxmlfilepath As String

		strrandnum = getuniquefilenamr()
		strxmlfilepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strrandnum & ".xml"

		If File.Exists(strxmlfilepath) Then
			File.Delete(strxmlfilepath)
		End If
		Dim objWriter As New System.IO.StreamWriter(strxmlfilepath)
		objWriter.WriteLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & " standalone=" & Chr(34) & "yes" & Chr(34) & "?>")
		objWriter.WriteLine("<root>")
		objWriter.WriteLine("</root>")
		objWriter.Close()

	End Sub
    ''' <summary>
    ''' Lists the candidate's remote folder to see whether it exists. Success gives True, and
    ''' replies 550 (file unavailable) and 530 (not logged in) give False.
    ''' </summary>
    Public Function check_folderexists() As Boolean
		''this function is used to check whether the folder is created or not in the server.
		Dim strremotePath As String
		Dim strliveexamname As String
		Dim stradminid As String
		Dim strsubexammain As String()
		Dim strfoldname As String
		Dim strsubexamname As String
		Dim strmainexamname As String
		strremotePath = functoretfinalftppath()
		strliveexamname = functo_ret_examname()

		
		strsubexammain = Split(strliveexamname, "#")
		If UBound(strsubexammain) > 0 Then
			strmainexamname = strsubexammain(0)
			strsubexamname = strsubexammain(1)
		Else
			strmainexamname = strliveexamname
			strsubexamname = "NA"
		End If
		stradminid = functo_ret_adminid()
		strfoldname = "User" & stradminid & "_" & strmainexamname

		System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
		Dim request As System.Net.FtpWebRequest
		request = DirectCast(WebRequest.Create(strremotePath & "/" & strfoldname & "/user_video/" & gstruservidfoldename & "/"), System.Net.FtpWebRequest)
		' The default for KeepAlive is true.  
		request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
		request.EnableSsl = True
		request.Method = WebRequestMethods.Ftp.ListDirectory


		Try
			' The response is only opened and disposed. Reaching this line is enough to show that
			' the folder exists.
			Using response = DirectCast(request.GetResponse(), FtpWebResponse)
				check_folderexists = True
			End Using
		Catch ex As WebException
			Dim response = DirectCast(ex.Response, FtpWebResponse)
			If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then

				check_folderexists = False

			ElseIf response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.NotLoggedIn Then
				check_folderexists = False
			Else

				' For any other failure, such as no reply at all, the message is shown and the
				' function returns its default False. Exceptions other than WebException
				' propagate.
				MsgBox("Please check your internet connection")
			End If
		End Try
	End Function

	''' <summary>
	''' Reads ExamName from the first AdminConfig row, or "" for an empty table. The value may be
	''' "main#sub", which callers split.
	''' </summary>
	Public Function functo_ret_examname() As String
		Dim strexamname As String
		Dim cmdsup As OleDbCommand
		Dim dre As OleDbDataReader
		strexamname = ""
		cmdsup = New OleDbCommand("SELECT ExamName FROM AdminConfig ", con)
		dre = cmdsup.ExecuteReader
		If dre.HasRows Then
			dre.Read()
			strexamname = dre.Item(0)
		End If
		dre.Close()
		functo_ret_examname = strexamname
	End Function
    ''' <summary>
    ''' Uploads a file from the candidate's local user_video folder to the same relative path on the
    ''' FTP server. Without a network it tells the user and returns. A missing local file throws an
    ''' IOException, which this Catch does not handle.
    ''' </summary>
    Public Sub upload_uservideo_toserver(ByVal strfilename As String)
        Dim strremotePath As String
        Dim strliveexamname As String
        Dim stradminid As String
        Dim strsubexammain As String()
        Dim strfoldname As String
        Dim strsubexamname As String
		Dim strmainexamname As String

		strremotePath = functoretfinalftppath()
		strliveexamname = ""
		strliveexamname = functo_ret_examname()


		strsubexammain = Split(strliveexamname, "#")
		If UBound(strsubexammain) > 0 Then
			strmainexamname = strsubexammain(0)
			strsubexamname = strsubexammain(1)
		Else
			strmainexamname = strliveexamname
			strsubexamname = "NA"
		End If
		stradminid = functo_ret_adminid()
		Dim strsourcepath As String
		strsourcepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strfilename
		Dim strcltfname As String
		strcltfname = strsourcepath
		strfoldname = "User" & stradminid & "_" & strmainexamname
		Dim strremdestname As String
		strremdestname = strsourcepath
		Try

			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
				System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
				Dim request As System.Net.FtpWebRequest
                request = DirectCast(System.Net.WebRequest.Create(strremotePath & "/" & strfoldname & "/user_video/" & gstruservidfoldename & "/" & strfilename), System.Net.FtpWebRequest)

                ' The default for KeepAlive is true.  
                request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
                request.EnableSsl = True
				request.Method = System.Net.WebRequestMethods.Ftp.UploadFile

				' Copy the contents of the file to the request stream.  
				' The following process Is done to avoid file is used by another application.  
				' File.ReadAllBytes automatically opens And closes the file.  
				Dim sorcefileContents As Byte()
				sorcefileContents = File.ReadAllBytes(strremdestname)

				' Getting request stream From above request object.  
				Dim requestStream As Stream = request.GetRequestStream()
				' Writing bytes to the request stream object to copy file to ftp location  
				requestStream.Write(sorcefileContents, 0, sorcefileContents.Length)
				requestStream.Close()
				requestStream.Dispose()
			Else
				MsgBox("You need internet connection to upload user image", MsgBoxStyle.Information, "No internet connection")

				Exit Sub

			End If

        Catch ex As WebException
            Dim ftpresp As FtpWebResponse

			ftpresp = DirectCast(ex.Response, FtpWebResponse)

			' An FTP 530 reply asks for the login prompt (blndispftplogin) while fewer than 5
			' attempts have been made and the user has not cancelled. Otherwise it clears the
			' request and the cancel flag. intnumoflogin is only read here, and other
			' WebExceptions are ignored.
			If ftpresp IsNot Nothing AndAlso ftpresp.StatusCode = FtpStatusCode.NotLoggedIn Then
				If intnumoflogin < 5 And gblnftplogincancel = False Then
					blndispftplogin = True

				Else
					blndispftplogin = False

					gblnftplogincancel = False

				End If
			Else

			End If

		End Try
	End Sub
	''' <summary>
	''' Adds one gallery entry for an uploaded image to the candidate's local XML file, then uploads
	''' the whole file under the same name. For example, the file ends up as "&lt;root&gt;
	''' &lt;galeria&gt;&lt;id&gt;3&lt;/id&gt;&lt;time&gt;…&lt;/time&gt;&lt;img&gt;…&lt;/img&gt;&lt;/galeria&gt;
	''' &lt;/root&gt;".
	''' </summary>
	Public Sub procto_writetoxmlfile(ByVal strimguserimagefname As String, ByVal strtime As String)

        Dim strremotePath As String
        Dim strexamname As String
		Dim strsubexammain As String()
		Dim stradminid As String
		Dim strfoldname As String
		Dim strclntxmlfile As String
		Dim strxmlfilepath As String
		Dim strtmpdestpath As String
		Dim strserverurlin As String
        Dim strsubexamname As String
        Dim strmainexamname As String

		strremotePath = functoretfinalftppath()
		strexamname = ""
		strserverurlin = ""
		strexamname = functo_ret_examname()
        strsubexammain = Split(strexamname, "#")
        If UBound(strsubexammain) > 0 Then
            strmainexamname = strsubexammain(0)
            strsubexamname = strsubexammain(1)
        Else
            strmainexamname = strexamname
            strsubexamname = "NA"
        End If
        stradminid = functo_ret_adminid()
        strfoldname = "User" & stradminid & "_" & strmainexamname
        strclntxmlfile = getuniquefilenamr()

        strxmlfilepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strclntxmlfile & ".xml"
        ' The img value is built from the web server URL, not the FTP root, and points at the same
        ' relative folder the image was uploaded to.
        strtmpdestpath = gserverurl & "/" & strfoldname & "/user_video/" & gstruservidfoldename & "/" & strimguserimagefname
        Dim contentString As String
        contentString = File.ReadAllText(strxmlfilepath)
        ' Removing the closing tag lets the new entry be appended and the tag written back after
        ' it. Every "</root>" in the text is removed, not only the last.
        contentString = contentString.Replace("</root>", "")
        contentString = Trim(contentString)
        ' SecurityElement.Escape turns characters such as "&" and "<" into entities, so a time or
        ' path containing them keeps the file well-formed.
        contentString += Space(5) & "<galeria>" & vbCrLf & Space(10) & "<id>" & gintidcnt & "</id>" & vbCrLf & Space(10) & "<time>" & System.Security.SecurityElement.Escape(strtime) & "</time>" & vbCrLf & Space(10) & "<img>" & System.Security.SecurityElement.Escape(strtmpdestpath) & "</img>" & vbCrLf & Space(5) & "</galeria>" & vbCrLf & "</root>"
        ' Write contents back.
        Dim objWriter2 As New System.IO.StreamWriter(strxmlfilepath, False)
        objWriter2.Write(contentString)
        objWriter2.Close()
        Dim strcltfname As String
        strcltfname = strclntxmlfile & ".xml"
        Call upload_userloctoserver(strxmlfilepath, strcltfname)

    End Sub
    ''' <summary>
    ''' Uploads a screen recording the same way upload_uservideo_toserver uploads video, to the same
    ''' remote folder layout and with the same 530 login-retry handling.
    ''' </summary>
    Public Sub upload_user_screenrecordtoserver(ByVal strfilename As String)
        Dim strremotePath As String
        Dim strliveexamname As String
        Dim stradminid As String
        Dim strsubexammain As String()
        Dim strfoldname As String
        Dim strsubexamname As String
        Dim strmainexamname As String
        strremotePath = functoretfinalftppath()
        strliveexamname = ""
		strliveexamname = functo_ret_examname()

		strsubexammain = Split(strliveexamname, "#")
		If UBound(strsubexammain) > 0 Then
			strmainexamname = strsubexammain(0)
			strsubexamname = strsubexammain(1)
		Else
			strmainexamname = strliveexamname
			strsubexamname = "NA"
		End If
		stradminid = functo_ret_adminid()
		Dim strsourcepath As String
		strsourcepath = App_path() & "\user_video\" & gstruservidfoldename & "\" & strfilename
		Dim strcltfname As String
		strcltfname = strsourcepath
		strfoldname = "User" & stradminid & "_" & strmainexamname
		Dim strremdestname As String
		strremdestname = strsourcepath
		Try
			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
				System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
				Dim request As System.Net.FtpWebRequest
                request = DirectCast(System.Net.WebRequest.Create(strremotePath & "/" & strfoldname & "/user_video/" & gstruservidfoldename & "/" & strfilename), System.Net.FtpWebRequest)

                ' The default for KeepAlive is true.  
                request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
                request.EnableSsl = True
				request.Method = System.Net.WebRequestMethods.Ftp.UploadFile

				' Copy the contents of the file to the request stream.  
				' The following process Is done to avoid file is used by another application.  
				' File.ReadAllBytes automatically opens And closes the file.  
				Dim sorcefileContents As Byte()
				sorcefileContents = File.ReadAllBytes(strremdestname)

				' Getting request stream From above request object.  
				Dim requestStream As Stream = request.GetRequestStream()
				' Writing bytes to the request stream object to copy file to ftp location  
				requestStream.Write(sorcefileContents, 0, sorcefileContents.Length)
				requestStream.Close()
				requestStream.Dispose()
			Else
				MsgBox("You need internet connection to upload user image", MsgBoxStyle.Information, "No internet connection")

				Exit Sub

			End If

        Catch ex As WebException
            Dim ftpresp As FtpWebResponse

			ftpresp = DirectCast(ex.Response, FtpWebResponse)

			If ftpresp IsNot Nothing AndAlso ftpresp.StatusCode = FtpStatusCode.NotLoggedIn Then
				If intnumoflogin < 5 And gblnftplogincancel = False Then
					blndispftplogin = True

				Else
					blndispftplogin = False

					gblnftplogincancel = False

				End If
			Else

			End If

		End Try
	End Sub

	''' <summary>
	''' The marker file user_dbcnt.enc in the exam folder records that the migration has run.
	''' Without it, the steps run once in order: create the marker, add tables, add columns, then
	''' copy the files.
	''' </summary>
	Public Sub proc_to_datamigration()

		Dim strcdbfilename As String

		strcdbfilename = App_path() & "\user_dbcnt.enc"
		If File.Exists(strcdbfilename) Then

		Else
			' The marker is created before the schema changes run. If one of them throws, later
			' starts still find the marker and skip the whole migration.
			Call create_userdbfile()
			Call proc_to_addtables()
			Call proc_to_addfield_totable()
            Call copyfilesfrom_imagefilesfolder()

		End If
	End Sub
    ''' <summary>
    ''' Copies every file except .mdb files from the install folder's imagefiles directory into the
    ''' exam folder, without overwriting existing copies. It then makes sure the results and Reports
    ''' folders exist. Directory.GetFiles throws if imagefiles is missing.
    ''' </summary>
    Private Function copyfilesfrom_imagefilesfolder()
        Dim strdeffilepath As String
        Dim strdestpath As String
        Dim strfileextension As String
        Dim sysfile As String
		strdeffilepath = My.Application.Info.DirectoryPath & "\imagefiles\"
		strdestpath = App_path() & "\"
		For Each strfilepath As String In Directory.GetFiles(strdeffilepath)
			sysfile = Path.Combine(strdestpath, Path.GetFileName(strfilepath))
			strfileextension = Path.GetExtension(strfilepath)
            ' The extension check is case-sensitive, so a file ending ".MDB" is copied.
            If strfileextension <> ".mdb" Then
                If File.Exists(sysfile) = False Then
                    File.Copy(strfilepath, sysfile)
                End If
            End If
        Next

        If System.IO.Directory.Exists(App_path() & "\results") = False Then
            System.IO.Directory.CreateDirectory(App_path() & "\results")
        End If
        If System.IO.Directory.Exists(App_path() & "\Reports") = False Then
            System.IO.Directory.CreateDirectory(App_path() & "\Reports")
        End If

    End Function

    ''' <summary>
    ''' Creates each listed table only when DoesTableExist reports it missing, so running this again
    ''' leaves existing tables and their data untouched. In Jet DDL, "counter" declares an
    ''' auto-numbered column.
    ''' </summary>
    Private Sub proc_to_addtables()

		Dim strfillnbtype1 As String
		Dim strcuestionexamname As String
		Dim strusercustexamname As String
		Dim stradminloginname As String
		Dim strquestionstatusname As String
		Dim strsubcategoryname As String
		Dim strsectionname As String
		Dim strsubsectionname As String

		strfillnbtype1 = "FillNBlankType1"
		strcuestionexamname = "Cust_Ques_Exam"
		strusercustexamname = "User_Cust_Exam"
		stradminloginname = "admin_login"
		strquestionstatusname = "Question_status"
		strsubcategoryname = "Subcategory"
		strsectionname = "section_details"
		strsubsectionname = "subsection_details"

		Dim cmd As OleDbCommand
		If DoesTableExist(strfillnbtype1) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & strfillnbtype1 & "(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", con)
			cmd.ExecuteNonQuery()
		End If
		If DoesTableExist(strcuestionexamname) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & strcuestionexamname & "(Qid number , catind number, custexamind number)", con)
			cmd.ExecuteNonQuery()
		End If
		If DoesTableExist(strusercustexamname) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & strusercustexamname & "(custexamind number , custexamname Text)", con)
			cmd.ExecuteNonQuery()
		End If
		If DoesTableExist(stradminloginname) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & stradminloginname & "(useremailid Text , userpass Text, logged YESNO)", con)
			cmd.ExecuteNonQuery()
		End If
		If DoesTableExist(strquestionstatusname) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & strquestionstatusname & "(Qind number , Qid number, timetakentoviewques number , last_attempted YESNO , time_remained Text ,  uemailid Text)", con)
			cmd.ExecuteNonQuery()
		End If
		If DoesTableExist(strsubcategoryname) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & strsubcategoryname & "(subcatid number , subcatname Text, maincatid number , subcatmaxscore number , subcatpassscore number , subcatmustpass YESNO , numofsubcatpass number)", con)
			cmd.ExecuteNonQuery()
		End If
		If DoesTableExist(strsectionname) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & strsectionname & "(sectionid counter , sectionname Text, groupid number)", con)
			cmd.ExecuteNonQuery()
		End If
		If DoesTableExist(strsubsectionname) Then
		Else
			cmd = New OleDbCommand("CREATE TABLE " & strsubsectionname & "(subsectionid counter , subsectionname Text, sectionid number, groupid number)", con)
			cmd.ExecuteNonQuery()
		End If
	End Sub

    ''' <summary>
    ''' Restriction slots are catalog, schema, table name and type. Only the name is set, so a match
    ''' of any table type counts, and a row count of zero means absent.
    ''' </summary>
    Private Function DoesTableExist(ByVal tblName As String) As Boolean
        ' reference for this function is found in Tables and field experts forum.
        'Creates a new DataTable with the schema for all tables
        Dim restrict As String() = New String(3) {}
        restrict(2) = tblName ' 2 = table name in GetSchema call
        Dim tableTable As DataTable = con.GetSchema("Tables", restrict)

        If tableTable.Rows.Count = 0 Then
            DoesTableExist = False
        Else
            DoesTableExist = True
        End If

        tableTable.Dispose()

    End Function
    ''' <summary>
    ''' Each block checks only the first column of a group and, if it is missing, adds the whole
    ''' group and fills default values. For example, a database without geolocation gets five YesNo
    ''' columns in both AdminConfig and AdminDef, all set false except examstatus. AdminDef changes
    ''' follow the AdminConfig check, so the two tables are expected to gain the same columns
    ''' together.
    ''' </summary>
    Private Sub proc_to_addfield_totable()
        Dim cmd As OleDbCommand
        Dim strtbname As String = "AdminConfig"
        Dim strfldname As String = "FinalExam"
        Dim straltr As String = "Alter table AdminConfig ADD COLUMN FinalExam YESNO , BookmarkedQues YESNO , IncorrectQues YESNO , CustomiseExam YESNO , ExamsEnabled Text , EnableLogin YESNO, MinTime Number"
        If DoesFieldExist(strtbname, strfldname) Then


        Else
            cmd = New OleDbCommand(straltr, con)
            cmd.ExecuteNonQuery()

			straltr = "Alter table AdminDef ADD COLUMN FinalExamDef YESNO , BookmarkedQuesDef YESNO , IncorrectQuesDef YESNO , CustomiseExamDef YESNO , ExamsEnabled Text , EnableLogin YESNO, MinTime Number"
			cmd = New OleDbCommand(straltr, con)
			cmd.ExecuteNonQuery()

			' These UPDATEs have no WHERE clause, so every existing row receives the defaults.
			Dim strupdat As String = "update AdminConfig set FinalExam=true , BookmarkedQues=true , IncorrectQues=true ,CustomiseExam=true , EnableLogin=false , ExamsEnabled=1 , MinTime=100"
			cmd = New OleDbCommand(strupdat, con)
			cmd.ExecuteNonQuery()

			strupdat = "update AdminDef set FinalExamdef=true , BookmarkedQuesDef=true , IncorrectQuesDef=true ,CustomiseExamDef=true , EnableLogin=false , ExamsEnabled=1 , MinTime=100"
			cmd = New OleDbCommand(strupdat, con)
			cmd.ExecuteNonQuery()

		End If


		strfldname = "Enablescheduletime"
		straltr = "Alter table AdminConfig ADD COLUMN Enablescheduletime YESNO , Starttime Text"
		If DoesFieldExist(strtbname, strfldname) Then


		Else
			cmd = New OleDbCommand(straltr, con)
			cmd.ExecuteNonQuery()

			straltr = "Alter table AdminDef ADD COLUMN Enablescheduletime YESNO , Starttime Text"
			cmd = New OleDbCommand(straltr, con)
			cmd.ExecuteNonQuery()


            Dim strupdat As String = "update AdminConfig set Enablescheduletime=false, Starttime='UA'"
            cmd = New OleDbCommand(strupdat, con)
            cmd.ExecuteNonQuery()

            strupdat = "update AdminDef set Enablescheduletime=false, Starttime='UA'"
            cmd = New OleDbCommand(strupdat, con)
            cmd.ExecuteNonQuery()

        End If
        strfldname = "geolocation"
        straltr = "Alter table AdminConfig ADD COLUMN geolocation YESNO , otp YESNO , imagecasting YESNO , videocasting YESNO, examstatus YESNO"
        If DoesFieldExist(strtbname, strfldname) Then


        Else
            cmd = New OleDbCommand(straltr, con)
            cmd.ExecuteNonQuery()

            straltr = "Alter table AdminDef ADD COLUMN geolocation YESNO , otp YESNO , imagecasting YESNO , videocasting YESNO, examstatus YESNO"
            cmd = New OleDbCommand(straltr, con)
            cmd.ExecuteNonQuery()

            Dim strupdat As String = "update AdminConfig set geolocation=false, otp=false,imagecasting=false,videocasting=false,examstatus=true"
            cmd = New OleDbCommand(strupdat, con)
            cmd.ExecuteNonQuery()

            strupdat = "update AdminDef set geolocation=false, otp=false,imagecasting=false,videocasting=false,examstatus=true"
            cmd = New OleDbCommand(strupdat, con)
            cmd.ExecuteNonQuery()
        End If
        Dim ststbname As String = "Cand_Details"
        Dim stsfldname As String = "adminid"
        Dim stsaltr As String = "Alter table Cand_Details ADD COLUMN adminid Text , user_id Text , candprofpic Text"
        If DoesFieldExist(ststbname, stsfldname) Then

        Else
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Cand_Details set adminid='NA',user_id='NA',candprofpic='NA'"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If
        Dim stsqtbname As String = "Questions"
        Dim stsinqfldname As String = "subcatind"
        Dim stsqaddfld As String = "Alter table Questions ADD COLUMN subcatind Number"
        If DoesFieldExist(stsqtbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stsqaddfld, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Questions set subcatind=0"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If
        stsinqfldname = "QSno"
        stsqaddfld = "Alter table Questions ADD COLUMN QSno Number"
        If DoesFieldExist(stsqtbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stsqaddfld, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Questions set QSno=0"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If
        stsinqfldname = "Subqtype"
        stsqaddfld = "Alter table Questions ADD COLUMN Subqtype Text"
        If DoesFieldExist(stsqtbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stsqaddfld, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Questions set Subqtype='NA'"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If
        stsinqfldname = "EnteredBy"
        stsqaddfld = "Alter table Questions ADD COLUMN EnteredBy Text,LastEditedBy Text"
        If DoesFieldExist(stsqtbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stsqaddfld, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Questions set EnteredBy='NA',LastEditedBy='NA'"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If
        Dim stseltbname As String = "Tbl_Examgrouplink"
        ' The srno counter needs no default update, because Jet numbers the existing rows itself.
        Dim stseladdfld As String = "Alter table Tbl_Examgrouplink ADD COLUMN srno Counter"
        stsinqfldname = "srno"
        If DoesFieldExist(stseltbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()
            
        End If
        stsinqfldname = "subtestname"
        stseladdfld = "Alter table Tbl_Examgrouplink ADD COLUMN subtestname Text"
        If DoesFieldExist(stseltbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Tbl_Examgrouplink set subtestname='NA'"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()

        End If
        stsinqfldname = "sectionname"
        stseladdfld = "Alter table Tbl_Examgrouplink ADD COLUMN sectionname Text"
        If DoesFieldExist(stseltbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Tbl_Examgrouplink set sectionname='NA'"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If
        stsinqfldname = "subsectionname"
        stseladdfld = "Alter table Tbl_Examgrouplink ADD COLUMN subsectionname Text"
        If DoesFieldExist(stseltbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()
            stsaltr = "update Tbl_Examgrouplink set subsectionname='NA'"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If
        stseltbname = "AdminConfig"
        stsinqfldname = "viewcatscore"
        stseladdfld = "Alter table AdminConfig ADD COLUMN viewcatscore YESNO"
        If DoesFieldExist(stseltbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()

            stseladdfld = "Alter table AdminDef ADD COLUMN viewcatscore YESNO"
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()

            stsaltr = "update AdminConfig set viewcatscore=false"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()

            stsaltr = "update AdminDef set viewcatscore=false"
            cmd = New OleDbCommand(stsaltr, con)
            cmd.ExecuteNonQuery()
        End If


        ' The score columns added to Categories and Subcategory get no defaults, so existing rows
        ' keep them empty.
        stseltbname = "Categories"
        stsinqfldname = "catmaxscore"
        stseladdfld = "Alter table Categories ADD COLUMN catmaxscore Number,catpassscore Number,catmustpass YESNO,numofcatpass Number"
        If DoesFieldExist(stseltbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()
        End If

        stseltbname = "Subcategory"
        stsinqfldname = "subcatmaxscore"
        stseladdfld = "Alter table Subcategory ADD COLUMN subcatmaxscore Number,subcatpassscore Number,subcatmustpass YESNO,numofsubcatpass Number"
        If DoesFieldExist(stseltbname, stsinqfldname) Then

        Else
            cmd = New OleDbCommand(stseladdfld, con)
            cmd.ExecuteNonQuery()
        End If

    End Sub
	''' <summary>
	''' Creates the zero-byte marker file that proc_to_datamigration checks. That caller runs it
	''' only after finding the file missing, so the Create branch sets fs before fs.Close.
	''' </summary>
	Private Sub create_userdbfile()
		Dim strcdbfilename As String

		strcdbfilename = App_path() & "\user_dbcnt.enc"
		Dim fs As FileStream = Nothing
		If File.Exists(strcdbfilename) Then
		Else

			fs = File.Create(strcdbfilename)

		End If
		fs.Close()
	End Sub

	''' <summary>
	''' Selects at most one row so that Fill builds the table's column list even when the table is
	''' empty. The column is then looked up by name, and a missing table makes Fill throw.
	''' </summary>
	Private Function DoesFieldExist(ByVal tblName As String, ByVal fldName As String) As Boolean
		' reference for this function was found in: Tables and field experts forum.

		Dim tbl As New DataTable
		Dim strsqltbl As String
		Dim iOrdinal As Integer
		strsqltbl = "Select TOP 1 * " & _
		 "from " & tblName
		Dim adp As New OleDbDataAdapter(strsqltbl,
	  con)

		adp.Fill(tbl)
		iOrdinal = tbl.Columns.IndexOf(fldName) 'iOrdinal will be -1 if it fails to find the column.

		If iOrdinal = -1 Then
			DoesFieldExist = False      'Column not found.
		Else
			DoesFieldExist = True       'Column was found.
		End If

		tbl.Dispose()

	End Function
	''' <summary>
	''' Reports the logout to desktop_login.php with op 20, sending the admin id, the candidate
	''' e-mail, the host name and the current IPv4 address. Replies "1" and "2" are read without
	''' action, and failures are silent.
	''' </summary>
	Public Sub update_candidate_loggedout()

		Dim strcandemailid As String
		Dim stradminid As String
		Dim strcandhostname As String
		Dim strcandip As String
		Dim strcurrip As String
		Dim objIPHostEntry As IPHostEntry


		strcandemailid = gstremailid
		stradminid = functo_ret_adminid()

		strcandhostname = Dns.GetHostName
		' GetHostEntry turns the short machine name into the resolved host name that is sent as
		' host.
		objIPHostEntry = Dns.GetHostEntry(strcandhostname)
		strcandhostname = objIPHostEntry.HostName

		strcurrip = GetIPAddress()
		Dim strotpmethod As String
		strotpmethod = "20"

		Try

			Dim request As System.Net.HttpWebRequest
			Dim response As System.Net.WebResponse = Nothing
			Dim reader As StreamReader
			Dim address As Uri
			Dim byteData() As Byte
			Dim postReqStream As Stream
			Dim strmsg As String
			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
				System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
				address = New Uri(gserverurl & "/desktop_login.php")
				' Create the web request  
				request = DirectCast(WebRequest.Create(address), System.Net.HttpWebRequest)

				strmsg = ""
				' Only the e-mail is URL-encoded here, so the admin id, host and IP are placed in
				' the body as they are.
				strmsg = "&op=" & strotpmethod & "&adminid=" & stradminid & "&studentemail=" & WebUtility.UrlEncode(strcandemailid) & "&host=" & strcandhostname & "&ip=" & strcurrip
				byteData = System.Text.Encoding.UTF8.GetBytes(strmsg)

				' Set type to POST  
				request.Method = "POST"
				request.ContentType = "application/x-www-form-urlencoded"

				' Get the request stream.  
				postReqStream = request.GetRequestStream()

				' Write the data to the request stream.  
				postReqStream.Write(byteData, 0, byteData.Length)
				postReqStream.Close()

				' Get response   
				response = request.GetResponse()
				' Get the response stream into a reader  
				postReqStream = response.GetResponseStream()
				reader = New StreamReader(postReqStream)

				' Read the whole contents and return as a string  
				Dim strres As String
				strres = reader.ReadToEnd()
				If strres = "1" Then
					''insert succesful into DB.
				ElseIf strres = "2" Then
					''unable to update.
				End If
				reader.Close()
				postReqStream.Close()
				response.Close()
			Else

				Exit Sub

			End If

		Catch exp As Exception

		End Try
	End Sub

End Module
