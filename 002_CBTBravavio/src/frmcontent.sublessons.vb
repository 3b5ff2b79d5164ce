Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Security
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Net.Mail

Imports System.Data.OleDb.OleDbConnection
Imports System.Xml.Serialization
Imports System.Threading.Thread
Partial Public Class frmcontent
    Inherits System.Windows.Forms.Form

    Private Sub add_sublessonsto_treeview()
        Dim strl1cname, strl2cname, strl3cname, strl2id, strl3id As String
        Dim l1 = "L1"
        Dim l2 = "L2"
        Dim l3 = "L3"
        Dim da_l1, da_l2 As OleDbDataAdapter
        Dim dtl2, dtl3 As DataTable
        Dim strnodeindex As String
        Dim nodeind_l1, nodeind_l2, nodeind_l3 As String
        Dim dtnotes As New DataTable
        Dim l1cnt, l2cnt, l3cnt, p, l2count, l3count, notecount As Integer
        Dim cmd_l1, cmd_l2 As OleDbCommand
        Dim childnode_l1, childnode_l2, childnode_l3, notenode As TreeNode
        Dim cont, ctyp, titlenm As String
        Dim bookmarked, viewed As Boolean
        Try
            ReDim strcontarr(0)
            l1cnt = 1
            l2cnt = 1
            cmd_l1 = New OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & l1 & "'", con)
            da_l1 = New OleDbDataAdapter(cmd_l1)
            da_l1.Fill(dtnodedtls) ' this is l1 topic names.

            For Each drl1 As DataRow In dtnodedtls.Rows

                notecount = 0
                l2cnt = 1
                l3cnt = 1
                p = 65
                l2count = 1
                l3count = 1
                strl1cname = drl1("notes_catname")
                strnodeindex = ToRoman(l1cnt)
                strnodeindex = strnodeindex + ". " + strl1cname

                nodeind_l1 = drl1("notes_ind")

                childnode_l1 = tvwnotes.Nodes.Add(strnodeindex)
                childnode_l1.Tag = strl1cname
                If l1cnt > 3 Then
                    childnode_l1.Tag = "disablenode"
                    childnode_l1.ForeColor = Color.DarkGray
                End If

                dtl2 = New DataTable
                dtl2.Rows.Clear()

                cmd_l2 = New OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & l2 & "' and l1id=?", con)
                cmd_l2.Parameters.AddWithValue("@l1id", nodeind_l1)
                da_l2 = New OleDbDataAdapter(cmd_l2)
                da_l2.Fill(dtl2)
                cmd_l2 = New OleDbCommand("select * from Tbl_Notes where l1id=? and selected=?", con)
                cmd_l2.Parameters.AddWithValue("@l1id", nodeind_l1)
                cmd_l2.Parameters.AddWithValue("@selected", blnsel)
                da_l2 = New OleDbDataAdapter(cmd_l2)
                dtnotes.Rows.Clear()
                da_l2.Fill(dtnotes)
                For Each rownotes As DataRow In dtnotes.Rows
                    strl2id = rownotes("l2id")
                    strl3id = rownotes("l3id")
                    cont = rownotes("notes_cont")
                    ctyp = rownotes("notes_type")
                    bookmarked = rownotes("bookmarked")
                    viewed = rownotes("viewed")
                    titlenm = rownotes("notes_title")
                    If strl2id = "NA" And strl3id = "NA" Then
                        strnodeindex = ToRoman(l2cnt)
                        strnodeindex = strnodeindex.ToLower + ") " + titlenm
                        childnode_l2 = childnode_l1.Nodes.Add(strnodeindex)
                        childnode_l2.Tag = titlenm

                        If l2cnt > 3 Then
                            childnode_l2.Tag = "disablenode"
                            childnode_l2.ForeColor = Color.DarkGray
                        End If
                        strcontarr(UBound(strcontarr)) = strl1cname + "#" + titlenm + "#" + cont + "#" + ctyp
                        ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                        notecount += 1
                        If bookmarked = True Then
                            childnode_l2.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                        End If
                        If viewed = True Then
                            childnode_l2.ForeColor = Color.FromArgb(85, 26, 139)
                        End If

                        l2cnt = l2cnt + 1
                    End If

                Next

                For Each drl2 As DataRow In dtl2.Rows
                    dtl3 = New DataTable
                    dtl3.Rows.Clear()
                    notecount = 0
                    l3cnt = 1
                    l2count = 1
                    dtnotes.Rows.Clear()

                    strl2cname = drl2("notes_catname")
                    strnodeindex = Char.ConvertFromUtf32(p).ToUpper
                    strnodeindex = strnodeindex + ". " + strl2cname

                    nodeind_l2 = drl2("notes_ind")
                    If check_level2_lessons_selected(nodeind_l1, nodeind_l2) Then
                        childnode_l2 = childnode_l1.Nodes.Add(strnodeindex)
                        childnode_l2.Tag = strl2cname

                        If p > 67 Then
                            childnode_l2.Tag = "disablenode"
                            childnode_l2.ForeColor = Color.DarkGray
                        End If
                        cmd_l2 = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and selected=?", con)
                        cmd_l2.Parameters.AddWithValue("@l1id", nodeind_l1)
                        cmd_l2.Parameters.AddWithValue("@l2id", nodeind_l2)
                        cmd_l2.Parameters.AddWithValue("@selected", blnsel)
                        da_l2 = New OleDbDataAdapter(cmd_l2)
                        da_l2.Fill(dtnotes)

                        For Each rownotes As DataRow In dtnotes.Rows
                            strl2id = rownotes("l2id")
                            strl3id = rownotes("l3id")
                            cont = rownotes("notes_cont")
                            ctyp = rownotes("notes_type")
                            bookmarked = rownotes("bookmarked")
                            viewed = rownotes("viewed")
                            titlenm = rownotes("notes_title")
                            If strl3id = "NA" Then
                                strnodeindex = ToRoman(l2count)
                                strnodeindex = strnodeindex.ToLower + ") " + titlenm
                                notenode = childnode_l2.Nodes.Add(strnodeindex)
                                notenode.Tag = titlenm

                                strcontarr(UBound(strcontarr)) = strl2cname + "#" + titlenm + "#" + cont + "#" + ctyp
                                ReDim Preserve strcontarr(UBound(strcontarr) + 1)
                                If l2count > 3 Then
                                    notenode.Tag = "disablenode"
                                    notenode.ForeColor = Color.DarkGray
                                End If

                                notecount += 1
                                If bookmarked = True Then
                                    notenode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                End If
                                If viewed = True Then
                                    notenode.ForeColor = Color.FromArgb(85, 26, 139)
                                End If

                                l2count = l2count + 1
                            End If
                        Next

                        cmd_l2 = New OleDbCommand("select * from Tbl_Notes_Category where notes_type='" & l3 & "' and l1id=? and l2id=?", con)
                        cmd_l2.Parameters.AddWithValue("@l1id", nodeind_l1)
                        cmd_l2.Parameters.AddWithValue("@l2id", nodeind_l2)
                        da_l2 = New OleDbDataAdapter(cmd_l2)
                        da_l2.Fill(dtl3)

                        For Each drl3 As DataRow In dtl3.Rows
                            notecount = 0
                            l3count = 1
                            dtnotes.Rows.Clear()

                            strl3cname = drl3("notes_catname")
                            nodeind_l3 = drl3("notes_ind")
                            If check_level3_lessons_selected(nodeind_l1, nodeind_l2, nodeind_l3) Then

                                strnodeindex = l3cnt & ". " & strl3cname
                                childnode_l3 = childnode_l2.Nodes.Add(strnodeindex)
                                childnode_l3.Tag = strl3cname

                                If l3cnt > 3 Then
                                    childnode_l3.Tag = "disablenode"
                                    childnode_l3.ForeColor = Color.DarkGray
                                End If

                                cmd_l2 = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and l3id=? and selected=?", con)
                                cmd_l2.Parameters.AddWithValue("@l1id", nodeind_l1)
                                cmd_l2.Parameters.AddWithValue("@l2id", nodeind_l2)
                                cmd_l2.Parameters.AddWithValue("@l3id", nodeind_l3)
                                cmd_l2.Parameters.AddWithValue("@selected", blnsel)
                                da_l2 = New OleDbDataAdapter(cmd_l2)
                                da_l2.Fill(dtnotes)

                                For Each rownotes As DataRow In dtnotes.Rows
                                    strl2id = rownotes("l2id")
                                    strl3id = rownotes("l3id")
                                    cont = rownotes("notes_cont")
                                    ctyp = rownotes("notes_type")
                                    bookmarked = rownotes("bookmarked")
                                    viewed = rownotes("viewed")
                                    titlenm = rownotes("notes_title")

                                    strnodeindex = ToRoman(l3count)
                                    strnodeindex = strnodeindex.ToLower + ") " + titlenm
                                    notenode = childnode_l3.Nodes.Add(strnodeindex)
                                    notenode.Tag = titlenm

                                    If l3count > 3 Then
                                        notenode.Tag = "disablenode"
                                        notenode.ForeColor = Color.DarkGray
                                    End If
                                    strcontarr(UBound(strcontarr)) = strl3cname + "#" + titlenm + "#" + cont + "#" + ctyp
                                    ReDim Preserve strcontarr(UBound(strcontarr) + 1)

                                    notecount += 1
                                    If bookmarked = True Then
                                        notenode.NodeFont = New Font("Segoe UI", 11, FontStyle.Bold)
                                    End If

                                    If viewed = True Then
                                        notenode.ForeColor = Color.FromArgb(85, 26, 139)
                                    End If
                                    l3count = l3count + 1
                                Next
                                l3cnt = l3cnt + 1
                            End If
                        Next
                        p = p + 1
                    End If
                Next
                l1cnt = l1cnt + 1
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Function check_level2_lessons_selected(ByVal sl1id As String, ByVal sl2id As String) As Boolean
        Dim cmd_l2 As OleDbCommand
        Dim rd_l2 As OleDbDataReader
        Dim blnsel As Boolean
        blnsel = False
        cmd_l2 = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=?", con)
        cmd_l2.Parameters.AddWithValue("@l1id", sl1id)
        cmd_l2.Parameters.AddWithValue("@l2id", sl2id)
        rd_l2 = cmd_l2.ExecuteReader
        While rd_l2.Read
            blnsel = rd_l2("selected")
            If blnsel Then Exit While
        End While
        rd_l2.Close()
        Return blnsel
    End Function

    Private Function check_level3_lessons_selected(ByVal sl1id As String, ByVal sl2id As String, ByVal sl3id As String) As Boolean
        Dim cmd_l3 As OleDbCommand
        Dim rd_l3 As OleDbDataReader
        Dim blnsel As Boolean
        blnsel = False
        cmd_l3 = New OleDbCommand("select * from Tbl_Notes where l1id=? and l2id=? and l3id=?", con)
        cmd_l3.Parameters.AddWithValue("@l1id", sl1id)
        cmd_l3.Parameters.AddWithValue("@l2id", sl2id)
        cmd_l3.Parameters.AddWithValue("@l3id", sl3id)
        rd_l3 = cmd_l3.ExecuteReader
        While rd_l3.Read
            blnsel = rd_l3("selected")
            If blnsel Then Exit While
        End While
        rd_l3.Close()
        Return blnsel
    End Function
    Private Sub update_candidate_loggedout()
        Dim email_id, adminid, strhostip, strip, op As String
        Dim strhn As IPHostEntry
        email_id = gstremailid
        adminid = functo_ret_adminid()
        strhostip = System.Net.Dns.GetHostName
        strhn = System.Net.Dns.GetHostEntry(strhostip)
        strhostip = strhn.HostName
        strip = GetIPAddress()
        op = "20"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim myUri As New Uri(gserverurl & "/desktop_login.php")
                ' Create a request using a URL that can receive a post.
                Dim myHttpWebRequest1 As HttpWebRequest = CType(WebRequest.Create(myUri), HttpWebRequest)
                Dim data As Byte() = Nothing
                Dim stResponse As Stream = Nothing
                Dim postData = ""
                postData = "&op=" & op & "&adminid=" & adminid & "&studentemail=" & email_id & "&host=" & strhostip & "&ip=" & strip
                ' Set the Method property of the request to POST.
                myHttpWebRequest1.Method = "POST"
                ' Create the post data.
                data = Encoding.UTF8.GetBytes(postData)
                ' Set the content type of the data being posted.
                myHttpWebRequest1.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = myHttpWebRequest1.GetRequestStream()
                newStream.Write(data, 0, data.Length)
                newStream.Close()
                Dim myWebResponse As WebResponse = myHttpWebRequest1.GetResponse()
                newStream = myWebResponse.GetResponseStream()
                Dim reader As New StreamReader(newStream)
                Dim pagecont As String = reader.ReadToEnd()
                If pagecont = "1" Then
                ElseIf pagecont = "2" Then
                End If
                reader.Close()
                newStream.Close()
                myWebResponse.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
