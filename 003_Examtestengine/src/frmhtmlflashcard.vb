' Shows a question's explanation as HTML in a browser control and lets the user highlight selected
' text in yellow and keep those highlights. On load, a previously saved HTML copy from
' tblhtmlfilepath is preferred; otherwise the plain explanation from Questions is merged into the
' question.txt template. Highlighting writes the page's full HTML back to tblhtmlfilepath at once,
' and a close by the user saves it again and deletes the temporary page file. Every query is keyed
' by the shared gintqid and runs on the shared connection con, which must already be open.
Imports System.IO
Imports System.Data.OleDb
Public Class frmhtmlflashcard
  Dim strhtmlexpln As String
  Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
    Me.Close()
  End Sub

  Private Sub frmhtmlflashcard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' Only a close started by the user saves highlights and deletes the temporary page; other
    ' close reasons skip both.
    Select Case e.CloseReason
      Case CloseReason.UserClosing

        ' Saving comes first because it reads the HTML that is still loaded in the browser.
        Call save_userhighlightedhtmlfile()
        Call delete_temphtmlfile()

    End Select
  End Sub
  Private Sub delete_temphtmlfile()
    Dim strpath As String
    ' Only the copy written by DisplayHtml is removed; testexpln.html from the template path stays
    ' on disk.
    strpath = App_path() & "\tempexpln.html"
    If File.Exists(strpath) Then
      File.Delete(strpath)
    End If
  End Sub

  Private Sub frmhtmlflashcard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Dim strfile As String = File.ReadAllText(App_path() & "\question.txt") 'read template file
    Dim cmd As OleDbCommand
    Dim rs As OleDbDataReader
    Dim strexpln As String = ""
    Dim strhtml As String
    Dim strhtmlpath As String = fetch_explnfromtblhtmlpathtable()
    ' An empty result means there is no saved row; the "NA" test repeats the query's own filter.
    If strhtmlpath <> "" And strhtmlpath <> "NA" Then
      Call DisplayHtml(strhtmlpath) 'if explanation in html format aleady available 
    Else
      cmd = New OleDbCommand("select Expln from Questions where QId=" & gintqid, con)
      rs = cmd.ExecuteReader
      If rs.HasRows Then
        rs.Read()
        strexpln = rs.Item(0).ToString()
      End If
      rs.Close()
      ' The template must contain the literal empty pair <expln></expln>; if it does not, the page
      ' shows the template unchanged.
      strhtml = strfile.Replace("<expln></expln>", strexpln)
      Dim strpath As String = App_path() & "\testexpln.html"
      ' WriteAllText creates or empties the file, so the Exists test that follows passes and the
      ' StreamWriter then overwrites it with the merged page.
      If Not File.Exists(strpath) Then File.WriteAllText(strpath, "")
      If File.Exists(strpath) Then
        File.WriteAllText(strpath, "") 'clears the file content before adding new text
        Dim wfile As New System.IO.StreamWriter(strpath)
        wfile.Write("")
        wfile.Write(strhtml)
        wfile.Close()
      End If
      webexpln.Refresh()
      webexpln.Navigate(App_path() & "\testexpln.html")
    End If

  End Sub
  ''' <summary>
  ''' Despite its name, strhtml holds the saved markup itself, not a path; it is written to disk so
  ''' the browser can load it by file name.
  ''' </summary>
  Private Sub DisplayHtml(ByVal strhtml As String)
    Dim strpath As String = App_path() & "\tempexpln.html"
    File.WriteAllText(strpath, "") 'clear text in file
    Dim wfile As New System.IO.StreamWriter(strpath)
    wfile.Write(strhtml)
    wfile.Close()
    webexpln.Navigate(App_path() & "\tempexpln.html")

  End Sub
  Private Sub webexpln_click(ByVal sender As Object, ByVal e As HtmlElementEventArgs)


    ' Only right clicks open the menu, which is placed 20 pixels in from the browser's top-left
    ' corner.
    If e.MouseButtonsPressed = Windows.Forms.MouseButtons.Right Then
      Dim pt As Point = New Point(20, 20)
      popupmenu.Show(webexpln, pt)
    End If
  End Sub
  ''' <summary>
  ''' Returns the third column of the first row for gintqid whose expln is not 'NA', or an empty
  ''' string when there is none, so the result depends on the table's column order.
  ''' </summary>
  Private Function fetch_explnfromtblhtmlpathtable() As String
    Dim cmd As OleDbCommand
    Dim rs As OleDbDataReader
    Dim strexpln As String = ""
    cmd = New OleDbCommand("select * from tblhtmlfilepath where qid=" & gintqid & " and expln<>'NA'", con)
    rs = cmd.ExecuteReader
    If rs.HasRows Then
      rs.Read()
      strexpln = rs.Item(2)
    End If
    rs.Close()
    Return strexpln
  End Function
  Private Sub save_userhighlightedhtmlfile()
    ' Reads the first HTML element, so a document must be loaded in the browser.
    Dim strhtml As String = webexpln.Document.GetElementsByTagName("HTML")(0).OuterHtml
    Dim cmd As New OleDbCommand("select count(*) from tblhtmlfilepath where qid=" & gintqid, con)
    Dim rs As OleDbDataReader = cmd.ExecuteReader
    rs.Read()
    ' The count decides between insert and update, so this code adds a row only when the question
    ' has none yet.
    If rs.Item(0) = 0 Then
      cmd = New OleDbCommand("insert into tblhtmlfilepath(Qid,expln) values(" & gintqid & ",?)", con)
      cmd.Parameters.Add("expln", OleDbType.LongVarWChar).Value = strhtml
      cmd.ExecuteNonQuery()
    Else
      cmd = New OleDbCommand("update tblhtmlfilepath set expln=? where qid=" & gintqid, con)
      cmd.Parameters.Add("expln", OleDbType.LongVarWChar).Value = strhtml
      cmd.ExecuteNonQuery()
    End If
    rs.Close()

  End Sub

  Private Sub mnuhighlightext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuhighlightext.Click
    Dim Strcolor = "#FFFF00" 'yellow
    ' BackColor acts on the current selection in the page, and Unselect then clears that
    ' selection.
    webexpln.Document.ExecCommand("BackColor", False, Strcolor)
    webexpln.Document.ExecCommand("Unselect", False, "null")

    ' The page is saved at once, so a highlight is kept even if the form is not later closed by
    ' the user.
    Dim strhtml As String = webexpln.Document.GetElementsByTagName("HTML")(0).OuterHtml

    Dim cmd As New OleDbCommand("select count(*) from tblhtmlfilepath where qid=" & gintqid, con)
    Dim rs As OleDbDataReader = cmd.ExecuteReader
    rs.Read()
    If rs.Item(0) = 0 Then
      cmd = New OleDbCommand("insert into tblhtmlfilepath(Qid,expln) values(" & gintqid & ",?)", con)
      cmd.Parameters.Add("expln", OleDbType.LongVarWChar).Value = strhtml
      cmd.ExecuteNonQuery()
    Else
      cmd = New OleDbCommand("update tblhtmlfilepath set expln=? where qid=" & gintqid, con)
      cmd.Parameters.Add("expln", OleDbType.LongVarWChar).Value = strhtml
      cmd.ExecuteNonQuery()
    End If
    rs.Close()


  End Sub

  Private Sub mnuremovehighlights_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuremovehighlights.Click
    ' Unlike highlighting, this only recolors the page; the change reaches the database when the
    ' user closes the form.
    Dim Strcolor = "#00ffffff"

    webexpln.Document.ExecCommand("BackColor", False, Strcolor)
    webexpln.Document.ExecCommand("Unselect", False, "null")
  End Sub

  Private Sub webexpln_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles webexpln.DocumentCompleted
    Dim html As HtmlDocument = webexpln.Document
    ' Removing the handler before adding it keeps a document that completes more than once from
    ' getting a second click handler.
    RemoveHandler html.Click, AddressOf webexpln_click
    AddHandler html.Click, AddressOf webexpln_click
    ' Values other than "black" and "snow" leave the page's own colors as they are.
    If gstrfontcolor = "black" Then
      html.BackColor = Drawing.Color.Black
      html.ForeColor = Drawing.Color.White
    ElseIf gstrfontcolor = "snow" Then
      html.BackColor = Drawing.Color.White
      html.ForeColor = Drawing.Color.Black
    End If


  End Sub

  
End Class
