' Handles the button clicks of the authoring main form and runs the checks behind them. Question
' and exam checks send a url-encoded POST to server scripts, built from shared Modcon values such
' as candidate id, exam folder name and mode. The plain-text reply is then compared with fixed
' codes or split on "#". Candidate, group and login checks instead query a local Jet .mdb
' database, some through the shared connection con and some through a short-lived connection they
' open and close themselves. Buttons that open another editor set shared flags such as gstrqtype
' or gstrevent first, then show that form and hide this one.
Imports System.Management
Imports System.IO
Imports System.Net
Imports System.Text
Imports dllConvertDB
Imports dllscreencapture
Imports System.IO.Compression
Imports System.Net.NetworkInformation

Partial Public Class Frmauthor
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Opens exam configuration without a modal dialog and hides this form. It is refused while the
	''' preview flag is set, so configuration cannot change under an open preview.
	''' </summary>
	Private Sub butexamconf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexamconf.Click
		If gblnpreview = True Then
			MsgBox("Close any other open windows before running this", MsgBoxStyle.Information, "close window")
			Exit Sub
		End If

		' The wait cursor covers only the construction of frmexamconf. It is restored before this
		' form hides, so a reshown main form does not keep the wait cursor.
		Me.Cursor = Cursors.WaitCursor
		Dim obj As frmexamconf = New frmexamconf
		obj.Show()
		Me.Cursor = Cursors.Default
		Me.Hide()
	End Sub
	''' <summary>
	''' Category maintenance is modal, so this form stays visible and blocked until the category
	''' dialog closes.
	''' </summary>
	Private Sub butcategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcategory.Click
		Dim obj As frmcategory = New frmcategory
		obj.ShowDialog()
	End Sub
	Private Sub butpreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butpreview.Click
		' gblnpreview acts as a single-instance guard. The first click shows the preview and sets
		' it to True, and any further click only reports "Already opened". While it is True,
		' butexamconf also refuses to run.
		If Modcon.gblnpreview = False Then
			Dim obj As frmselnumques
			obj = New frmselnumques("online")
			obj.Show()
			Modcon.gblnpreview = True
		Else
			MsgBox("Already opened", MsgBoxStyle.Information, "preview")
		End If
	End Sub
	''' <summary>
	''' Creates an empty exampreview.txt marker in the application folder only when it is absent, so
	''' an existing file is never truncated. The stream returned by File.Create is closed at once,
	''' so the file handle is not held open.
	''' </summary>
	Private Sub create_exampreviewfile()
		Dim strfile As String = App_path() & "\exampreview.txt"
		Dim fsfile As FileStream = Nothing
		If System.IO.File.Exists(strfile) = False Then
			fsfile = System.IO.File.Create(strfile)
		End If
		If fsfile IsNot Nothing Then fsfile.Close()
	End Sub
	''' <summary>
	''' Reports whether the marker written by create_exampreviewfile is present. Only existence
	''' matters, not the file's content.
	''' </summary>
	Private Function check_exam_previewfileexists() As Boolean
		Dim strfile As String = App_path() & "\exampreview.txt"
		If System.IO.File.Exists(strfile) = True Then
			Return True
		Else
			Return False
		End If
	End Function
	''' <summary>
	''' The question details are requested before the review form is built. The review form is
	''' opened in "online" mode whether or not the fetch found questions, because
	''' fetch_quesdetfor_review only shows a message on failure.
	''' </summary>
	Private Sub butreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreview.Click
		Me.Cursor = Cursors.WaitCursor
		Call fetch_quesdetfor_review()
		Dim frmobj As frmreview
		frmobj = New frmreview("online")
		frmobj.Show()
		Me.Cursor = Cursors.Default
		Me.Hide()
	End Sub
	''' <summary>
	''' Posts op 12 to the exam operations script for the current candidate, exam folder and mode. A
	''' reply of exactly "2" means no questions exist, and the user is told so. Network absence or
	''' any exception is reported in a message box rather than thrown, so butreview always
	''' continues.
	''' </summary>
	Private Sub fetch_quesdetfor_review()
		Dim strxmlstring As String
		Dim strop As String = "12"
		Dim strresult As String = ""
		Dim strpostData As String
		Dim postreqstream As Stream
		Dim postresstream As WebResponse
		Try
			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
				' SecurityProtocol is a process-wide setting on ServicePointManager. Assigning
				' Tls12 before the request is created also affects every later HttpWebRequest in
				' the process.
				ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
				Dim strurl As New Uri(gserverurl & "/AuthorExamOperations.php")
				Dim postreq As HttpWebRequest = DirectCast(WebRequest.Create(strurl), HttpWebRequest)
				strpostData = ""
				' Fields are concatenated with the exam name escaped, and the body starts with "&",
				' which makes an empty first pair before op.
				strpostData = "&op=" & strop & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Uri.EscapeDataString(Modcon.gfoldername) & "&as=" & Modcon.gstrmode

				Dim postBytes As Byte() = Encoding.UTF8.GetBytes(strpostData)
				postreq.Method = "POST"
				postreq.ContentType = "application/x-www-form-urlencoded"
				'Send the HTTP request to the server 
				postreqstream = postreq.GetRequestStream()
				postreqstream.Write(postBytes, 0, postBytes.Length)
				postreqstream.Close()
				'Get response 
				postresstream = postreq.GetResponse()
				postreqstream = postresstream.GetResponseStream()
				Dim postreqreader As StreamReader
				postreqreader = New StreamReader(postreqstream)
				strxmlstring = postreqreader.ReadToEnd()
				strresult = strxmlstring

				' Only the exact string "2" counts as failure. Any other reply, including an empty
				' one, falls through to the normal close path.
				If strxmlstring = "2" Then
					MsgBox("could not fetch any questions", MsgBoxStyle.Information, "questions not available")
					postreqreader.Close()
					postreqstream.Close()
					postresstream.Close()
					Exit Sub
				End If

				postreqreader.Close()
				postreqstream.Close()
				postresstream.Close()
			Else
				MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
				Exit Sub
			End If

		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub
	''' <summary>
	''' Checks that an imported question table has every column the standard format needs. It stops
	''' at the first missing name, so {"Slno", ..., "SubCatMustPass"} all present gives True, while
	''' a table lacking "Grade" returns False without checking the rest. Column matching follows
	''' DataColumnCollection.Contains, which ignores case.
	''' </summary>
	Private Function validatecolumninfo(ByVal dtquestiondtls As DataTable) As Boolean
		Dim arr() As String = {"Slno", "Question", "Option1", "Option2", "Option3", "Option4", "Option5", "Option6", "correctanswer", "DifficultyLevel", "QType", "ExhibitPath", "Grade", "Category", "SubCategory", "Qusavpath", "Expln", "Explnavpath", "CatMinScore", "CatPassScore", "CatMustPass", "SubCatMinScore", "SubCatPassScore", "SubCatMustPass"}
		Dim blnresult As Boolean = True
		For Each elm In arr
			If dtquestiondtls.Columns.Contains(elm) = False Then
				blnresult = False
				Exit For
			End If
		Next
		Return blnresult
	End Function

	''' <summary>
	''' This variant for HTML questions needs fewer columns and spells two of them with a space
	''' ("Difficulty Level", "Sub Category"). A table that passes validatecolumninfo can therefore
	''' fail here, and the reverse also holds.
	''' </summary>
	Private Function validatecolumninfo_forhtml(ByVal dtquestiondtls As DataTable) As Boolean
		Dim arr() As String = {"Question", "Option1", "Option2", "Option3", "Option4", "Option5", "Option6", "correctanswer", "Difficulty Level", "Category", "Sub Category", "Qusavpath", "Expln", "Explnavpath"}
		Dim blnresult As Boolean = True
		For Each elm In arr
			If dtquestiondtls.Columns.Contains(elm) = False Then
				blnresult = False
				Exit For
			End If
		Next
		Return blnresult
	End Function
	''' <summary>
	''' Passes the folder name unchanged to proctozipfilesandfolders.
	''' </summary>
	Private Sub procto_exportfiles(ByVal strfoldername As String)
		proctozipfilesandfolders(strfoldername)
	End Sub


	''' <summary>
	''' Uses the shared connection con, which must already be open. Any row in User_login counts as
	''' an existing password. The reader is closed before returning, so con is free for the next
	''' command.
	''' </summary>
	Private Function check_passwordexists() As Boolean
		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("select * from User_login", con)
		Dim objdr As OleDb.OleDbDataReader
		objdr = objcmd.ExecuteReader
		If objdr.HasRows = True Then
			check_passwordexists = True
		Else
			check_passwordexists = False
		End If
		objdr.Close()
	End Function
	''' <summary>
	''' Clears candidate, group and exam-group link tables in that order on the shared connection.
	''' The three deletes run without a transaction, so an exception on a later delete leaves the
	''' earlier tables already emptied.
	''' </summary>
	Private Sub delete_canddetails()
		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("delete * from Cand_Details", con)
		objcmd.ExecuteNonQuery()
		objcmd = New OleDb.OleDbCommand("delete * from group_details", con)
		objcmd.ExecuteNonQuery()
		objcmd = New OleDb.OleDbCommand("delete * from Tbl_Examgrouplink ", con)
		objcmd.ExecuteNonQuery()
	End Sub
	''' <summary>
	''' Opens its own connection to imagefiles\author_db.mdb under the application folder. It
	''' reports whether any Tbl_Examgrouplink row has typeid 'cg'. A connection failure shows a
	''' message and returns False, which the caller cannot tell apart from "no rows".
	''' </summary>
	Private Function check_candassignto_group() As Boolean
		Dim objcon As OleDb.OleDbConnection = Nothing
		Try
			objcon = New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" + App_path() + "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
			objcon.Open()
		Catch ex As Exception
			MsgBox("Connection failed")
			Return False
		End Try
		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("select * from Tbl_Examgrouplink where typeid='cg'", objcon)
		Dim objdr As OleDb.OleDbDataReader
		objdr = objcmd.ExecuteReader
		' Both branches close the reader before the connection, because a Jet connection cannot
		' close cleanly while a reader still holds it.
		If objdr.HasRows = True Then
			objdr.Close()
			objcon.Close()
			objcon = Nothing
			Return True
		Else
			objdr.Close()
			objcon.Close()
			objcon = Nothing
			Return False
		End If
	End Function
	''' <summary>
	''' Same open, query and close pattern as check_candassignto_group, but it tests whether
	''' group_details has any row at all.
	''' </summary>
	Private Function check_groupexists() As Boolean
		Dim objcon As OleDb.OleDbConnection = Nothing
		Try
			objcon = New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" + App_path() + "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
			objcon.Open()
		Catch ex As Exception
			MsgBox("Connection failed", MsgBoxStyle.Information, "connection failure")
			Return False
		End Try
		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("select * from group_details", objcon)
		Dim objdr As OleDb.OleDbDataReader
		objdr = objcmd.ExecuteReader
		If objdr.HasRows = True Then
			objdr.Close()
			objcon.Close()
			objcon = Nothing
			Return True

		Else
			objdr.Close()
			objcon.Close()
			objcon = Nothing
			Return False
		End If
	End Function
	''' <summary>
	''' Reads Cand_Details through the shared con rather than a private connection. HasRows alone
	''' decides the answer, so no row is ever read.
	''' </summary>
	Private Function check_candidatedetails_added() As Boolean
		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("select * from Cand_Details", con)
		Dim objdr As OleDb.OleDbDataReader
		objdr = objcmd.ExecuteReader
		If objdr.HasRows = True Then
			objdr.Close()
			Return True
		Else
			objdr.Close()
			Return False
		End If
	End Function
	''' <summary>
	''' count(*) always returns exactly one row, so a single Read positions on it. Item(0) is then
	''' converted to Integer, giving 0 for an empty Questions table.
	''' </summary>
	Private Function fetch_questions() As Integer
		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("select count(*) from Questions", con)
		Dim objdr As OleDb.OleDbDataReader
		objdr = objcmd.ExecuteReader
		objdr.Read()
		Dim intcount As Integer = objdr.Item(0)
		objdr.Close()
		Return intcount
	End Function

	Private Sub buteditdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditdelete.Click
		' A category must exist before any question can be edited. Without one, the handler stops
		' before touching gstrevent or gstrqtype.
		If check_category_exists() = False Then
			MsgBox("Plase enter the category details before entering questions , Click Category button", MsgBoxStyle.Information, "add category")
			Exit Sub
		End If

		' gstrevent "e" tells the opened editor to work in edit mode. gstrqtype must be set before
		' check_questionexists, because that call sends Modcon.gstrqtype to the server as the
		' qtype field.
		gstrevent = "e" 'edit
		' Each radio button maps to one type code and editor: S and M both open frmmcsa, HT opens
		' the HTML editor, PDF opens frmpdf, DT1 to DT3 open drag-and-drop forms, TL opens
		' testlet, HS opens hotspot and FB1 opens fill-in-the-blank. Without a network,
		' check_questionexists shows its own message and returns False, so "not available" follows
		' it.
		If rdomcsa.Checked = True Then
			gstrqtype = "S"
			If check_questionexists() = True Then
				Dim frmobj As frmmcsa
				frmobj = New frmmcsa
				frmobj.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf rdomcma.Checked = True Then
			' Multiple-answer questions reuse the single-answer editor. Only the gstrqtype value
			' differs between the two branches.
			gstrqtype = "M"
			If check_questionexists() = True Then
				Dim frmobjmcma As frmmcsa
				frmobjmcma = New frmmcsa
				frmobjmcma.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf rdohtmltype.Checked = True Then
			Modcon.gstrqtype = "HT"
			If check_questionexists() = True Then
				Dim objfrm As New frmmcsahtmleditor()
				objfrm.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If

		ElseIf rdopdftype.Checked = True Then
			gstrqtype = "PDF"
			If check_questionexists() = True Then
				Dim frmobjtext As frmpdf
				frmobjtext = New frmpdf
				frmobjtext.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf rdodndtype1.Checked = True Then
			gstrqtype = "DT1"
			If check_questionexists() = True Then
				Dim obj As New frmimagedragndrop
				obj.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf rdodndtype2.Checked = True Then
			gstrqtype = "DT2"
			If check_questionexists() = True Then
				Dim obj As New frmdragndropmatchtype1
				obj.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf rdodndtype3.Checked = True Then

			gstrqtype = "DT3"

			If check_questionexists() = True Then
				Dim obj As New frmdragndropmatchtype2
				obj.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf rdotestlet.Checked = True Then
			gstrqtype = "TL"
			If check_questionexists() = True Then
				Dim obj As New frmtestlet
				obj.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf rdohotspot.Checked = True Then
			gstrqtype = "HS"
			If check_questionexists() = True Then
				Dim obj As New frmhotspot
				obj.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If
		ElseIf RdoFillnblanktype1.Checked = True Then

			gstrqtype = "FB1"
			If check_questionexists() = True Then
				Dim obj As New Frmfillinblanktypeques
				obj.Show()
				Me.Hide()
			Else
				MsgBox("Questions are not available for editing", MsgBoxStyle.Information, "questions not available")
			End If

		Else
			' None of the ten type radio buttons is checked, so nothing is opened. gstrevent has
			' already been set to "e" at this point.
			MsgBox("Plese select the question type", MsgBoxStyle.Information, "question type")
			Exit Sub
		End If
	End Sub
	''' <summary>
	''' Posts op 9 with the current qtype. The reply "1" is treated as empty; any other reply is
	''' split on "#" and its non-empty pieces are counted. For example, "12#15#" splits into three
	''' elements, two non-empty, so the result is True, while "12" has no "#" and gives False.
	''' </summary>
	Private Function check_questionexists() As Boolean
		Dim strxmlstring As String
		Dim strresult() As String
		Dim strop As String = "9"
		Dim i As Integer
		Dim count As Integer
		Dim strresult1 As String = ""

		Try

			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

				ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
				Dim strurl As New Uri(gserverurl & "/AuthorExamOperations.php")
				Dim postreq As HttpWebRequest = DirectCast(WebRequest.Create(strurl), HttpWebRequest)
				Dim strpostData As String = ""
				strpostData = "&op=" & strop & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Modcon.gfoldername & "&qtype=" & Modcon.gstrqtype & "&as=" & Modcon.gstrmode

				Dim postBytes As Byte() = Encoding.UTF8.GetBytes(strpostData)
				postreq.Method = "POST"
				postreq.ContentType = "application/x-www-form-urlencoded"
				'Send the HTTP request to the server 
				Dim postreqstream As Stream = postreq.GetRequestStream()
				postreqstream.Write(postBytes, 0, postBytes.Length)
				postreqstream.Close()

				'Get response 
				Dim postresstream As WebResponse = postreq.GetResponse()
				postreqstream = postresstream.GetResponseStream()
				Dim postreqreader As StreamReader
				postreqreader = New StreamReader(postreqstream)
				strxmlstring = postreqreader.ReadToEnd()
				strresult1 = strxmlstring
				' Clearing strresult1 for "1" skips the counting block. The function then ends
				' without an explicit Return, so it yields False. The same happens after the
				' no-network Exit Function or a caught exception.
				If strxmlstring = "1" Then
					strresult1 = ""
				End If
				postreqreader.Close()
				postreqstream.Close()
				postresstream.Close()
			Else
				MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
				Exit Function
			End If

		Catch ex As Exception
			MsgBox(ex.Message)
		End Try

		If strresult1 <> "" Then
			strresult = Split(strresult1, "#")
			' UBound greater than 0 requires at least one "#" in the reply. A single token with no
			' separator leaves count at 0.
			If UBound(strresult) > 0 Then
				For i = 0 To UBound(strresult)
					If strresult(i) <> "" Then
						count = count + 1
					End If
				Next
			End If
			If count > 0 Then
				Return True
			Else
				Return False
			End If
		End If
	End Function


	''' <summary>
	''' Same request and parsing as check_questionexists, but the type code comes from the argument
	''' instead of Modcon.gstrqtype. With the declared String return type, the Boolean results
	''' arrive as "True" or "False", and Nothing is returned when the reply was empty or "1".
	''' </summary>
	Private Function check_questionexists_forhtml(ByVal strqtype As String) As String
		Dim strxmlstring As String
		Dim strresult() As String
		Dim strop As String = "9"
		Dim i As Integer
		Dim count As Integer
		Dim strresult1 As String = ""

		Try

			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

				ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
				Dim strurl As New Uri(gserverurl & "/AuthorExamOperations.php")
				Dim postreq As HttpWebRequest = DirectCast(WebRequest.Create(strurl), HttpWebRequest)
				Dim strpostData As String = ""
				strpostData = "&op=" & strop & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Modcon.gfoldername & "&qtype=" & strqtype & "&as=" & Modcon.gstrmode

				Dim postBytes As Byte() = Encoding.UTF8.GetBytes(strpostData)
				postreq.Method = "POST"
				postreq.ContentType = "application/x-www-form-urlencoded"
				'Send the HTTP request to the server 
				Dim postreqstream As Stream = postreq.GetRequestStream()
				postreqstream.Write(postBytes, 0, postBytes.Length)
				postreqstream.Close()

				'Get response 
				Dim postresstream As WebResponse = postreq.GetResponse()
				postreqstream = postresstream.GetResponseStream()
				Dim postreqreader As StreamReader
				postreqreader = New StreamReader(postreqstream)
				strxmlstring = postreqreader.ReadToEnd()
				strresult1 = strxmlstring
				If strxmlstring = "1" Then
					strresult1 = ""
				End If
				postreqreader.Close()
				postreqstream.Close()
				postresstream.Close()
			Else
				MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
				Exit Function
			End If

		Catch ex As Exception
			MsgBox(ex.Message)
		End Try

		If strresult1 <> "" Then
			strresult = Split(strresult1, "#")
			If UBound(strresult) > 0 Then
				For i = 0 To UBound(strresult)
					If strresult(i) <> "" Then
						count = count + 1
					End If
				Next
			End If
			If count > 0 Then
				Return True
			Else
				Return False
			End If
		End If
	End Function
	''' <summary>
	''' Closes this form rather than hiding it, unlike the editor buttons, which hide it.
	''' </summary>
	Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
		Me.Close()
	End Sub

	Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
		' Hands the help page address to xdg-open, which opens it with the desktop's default
		' handler for web addresses.
		Process.Start("xdg-open", "https://www.ellerix.com/BRAVAVIO/Help/author-add-ques.html")
	End Sub
	''' <summary>
	''' Copies every Cand_Details row into the grid, using a private connection to author_db.mdb. It
	''' then empties the table through the shared con and writes each grid row back. Cell 0 shows a
	''' 1-based row number and keeps candid in its Tag, and cell 1 shows the name and keeps the
	''' password in its Tag, so both survive the round trip without being displayed.
	''' </summary>
	Private Sub populate_canddetails()

		Dim objcon As OleDb.OleDbConnection = Nothing
		Dim introwindex As Integer
		Try
			objcon = New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" + App_path() + "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
			objcon.Open()
		Catch ex As Exception
			MsgBox("Connection failed", MsgBoxStyle.Information, "connection failure")
			Exit Sub
		End Try

		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("SELECT * from Cand_Details order by candid", objcon)
		Dim objdr As OleDb.OleDbDataReader
		objdr = objcmd.ExecuteReader
		Do While objdr.Read = True
			' Columns are read by position: 0 is candid, 1 is name, 2 is email and 3 is password.
			' A DBNull in any of them fails the implicit conversion.
			Dim intcandid As Integer = objdr.GetValue(0)
			Dim strcandname As String = objdr.GetValue(1)
			Dim stremailid As String = objdr.GetValue(2)
			Dim strpassword As String = objdr.GetValue(3)
			' introwindex starts at 0 and follows Rows.Add, which expects the grid to be empty on
			' entry. Otherwise the values land on earlier rows while the new rows stay blank.
			Me.dgaddcandgroup.Rows.Add()
			dgaddcandgroup.Rows(introwindex).Cells(0).Value = introwindex + 1
			dgaddcandgroup.Rows(introwindex).Cells(0).Tag = intcandid
			dgaddcandgroup.Rows(introwindex).Cells(1).Value = strcandname
			dgaddcandgroup.Rows(introwindex).Cells(1).Tag = strpassword
			dgaddcandgroup.Rows(introwindex).Cells(2).Value = stremailid
			introwindex = introwindex + 1
		Loop
		objdr.Close()
		If objcon.State = ConnectionState.Open Then
			objcon.Close()
		End If

		' The delete runs only after the reader and private connection are closed. The rows to
		' restore then exist only in the grid.
		objcmd = New OleDb.OleDbCommand("delete * from Cand_Details", con)
		objcmd.ExecuteNonQuery()

		Dim intcandid1 As Integer
		Dim strcandname1 As String
		Dim stremailid1 As String
		Dim strpassword1 As String
		Dim i As Integer

		' Rows are reinserted in grid order, which matches the candid order of the earlier SELECT.
		' insert_canddetails skips any candid already present.
		For i = 0 To dgaddcandgroup.Rows.Count - 1
			intcandid1 = dgaddcandgroup.Rows(i).Cells(0).Tag
			strcandname1 = dgaddcandgroup.Rows(i).Cells(1).Value
			stremailid1 = dgaddcandgroup.Rows(i).Cells(2).Value
			strpassword1 = dgaddcandgroup.Rows(i).Cells(1).Tag
			insert_canddetails(intcandid1, strcandname1, stremailid1, strpassword1)
		Next

	End Sub
	''' <summary>
	''' Inserts one candidate through the shared con only when no row with that candid exists, so
	''' repeated calls for the same id add a single row. Null name, email or password values are
	''' stored as empty strings. The parameters are positional, so their order must match the "?"
	''' placeholders.
	''' </summary>
	Private Sub insert_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String, ByVal strpass As String)
		Dim objcmd As OleDb.OleDbCommand
		objcmd = New OleDb.OleDbCommand("select * from Cand_Details where candid=?", con)
		objcmd.Parameters.AddWithValue("@candid", intcandid)
		Dim objdr As OleDb.OleDbDataReader
		objdr = objcmd.ExecuteReader
		If objdr.HasRows = False Then
			objcmd = New OleDb.OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword) values(?,?,?,?)", con)
			objcmd.Parameters.AddWithValue("@candid", intcandid)
			objcmd.Parameters.AddWithValue("@candname", If(strcandname, ""))
			objcmd.Parameters.AddWithValue("@candemailid", If(stremailid, ""))
			objcmd.Parameters.AddWithValue("@candpassword", If(strpass, ""))
			objcmd.ExecuteNonQuery()
		End If
		objdr.Close()
	End Sub
	''' <summary>
	''' Posts op 2 to the preview script and expects the total question count as plain text. The
	''' text is converted implicitly to Integer, so a non-numeric reply raises an exception that is
	''' shown in a message box and the result stays 0.
	''' </summary>
	Private Function fetch_totalques() As Integer
		Dim strxmlstring As String
		Dim intresult As Integer
		Dim strop As String = "2"
		Dim count As Integer = 0
		Try
			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
				ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
				Dim strurl As New Uri(gserverurl & "/AuthorExamPreview.php")
				Dim postreq As HttpWebRequest = DirectCast(WebRequest.Create(strurl), HttpWebRequest)
				Dim strpostData As String = ""
				strpostData = "&op=" & strop & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Modcon.gfoldername & "&as=" & Modcon.gstrmode
				Dim postBytes As Byte() = Encoding.UTF8.GetBytes(strpostData)
				postreq.Method = "POST"
				postreq.ContentType = "application/x-www-form-urlencoded"
				Dim postreqstream As Stream = postreq.GetRequestStream()
				postreqstream.Write(postBytes, 0, postBytes.Length)
				postreqstream.Close()
				Dim postresstream As WebResponse = postreq.GetResponse()
				postreqstream = postresstream.GetResponseStream()
				Dim postreqreader As StreamReader
				postreqreader = New StreamReader(postreqstream)
				strxmlstring = postreqreader.ReadToEnd()
				count = strxmlstring
				intresult = count
				postreqreader.Close()
				postreqstream.Close()
				postresstream.Close()
			Else
				MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
				Exit Function
			End If

		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
		Return intresult
	End Function
	''' <summary>
	''' Posts op 6 to the candidate operations script. A reply of "2" means candidates exist and "1"
	''' means none; any other reply also gives False. No network or an exception leaves blnresult
	''' False.
	''' </summary>
	Private Function check_candidatedetails_exists() As Boolean
		Dim strxmlstring As String
		' In mode "1" the admin id sent is always "0". This setting is written into the shared
		' Modcon value, so it stays for later callers.
		If Modcon.gstrmode = "1" Then
			Modcon.gstradminid = "0"
		End If

		Dim blnresult As Boolean = False
		Dim strop As String = "6"
		Try

			If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

				ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
				Dim strurl As New Uri(gserverurl & "/AuthorCandOperations.php")
				Dim postreq As HttpWebRequest = DirectCast(WebRequest.Create(strurl), HttpWebRequest)
				Dim strpostData As String = ""
				strpostData = "&op=" & strop & "&candidateid=" & Modcon.gstrcandid & "&as=" & Modcon.gstrmode & "&adminid=" & gstradminid

				Dim postBytes As Byte() = Encoding.UTF8.GetBytes(strpostData)
				postreq.Method = "POST"
				postreq.ContentType = "application/x-www-form-urlencoded"
				'Send the HTTP request to the server 
				Dim postreqstream As Stream = postreq.GetRequestStream()
				postreqstream.Write(postBytes, 0, postBytes.Length)
				postreqstream.Close()

				'Get response 

				Dim postresstream As WebResponse = postreq.GetResponse()
				postreqstream = postresstream.GetResponseStream()
				Dim postreqreader As StreamReader

				postreqreader = New StreamReader(postreqstream)
				strxmlstring = postreqreader.ReadToEnd()
				If strxmlstring = "1" Then
					blnresult = False
				ElseIf strxmlstring = "2" Then  ' 2 indicates candidate exists
					blnresult = True
				End If
				postreqreader.Close()
				postreqstream.Close()
				postresstream.Close()
			Else
				MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
				Exit Function
			End If

		Catch ex As Exception
			MsgBox(ex.Message)
		End Try

		Return blnresult

	End Function

End Class
