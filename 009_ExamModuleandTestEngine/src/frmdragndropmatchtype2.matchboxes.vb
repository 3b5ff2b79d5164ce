Imports System.Net

''' <summary>
''' The question and answer boxes of the DT3 match question: sent with each save as ques1-12 and
''' ans1-12 ("NA" for an unused box) and read back from Question1-12 and Answer1-12 of Question.xml.
''' </summary>
Partial Public Class frmdragndropmatchtype2

    Private Function functoret_matchboxes() As String
        Dim strbody As String = ""
        For inti As Integer = 0 To 11
            strbody &= "&ques" & (inti + 1) & "=" & WebUtility.UrlEncode(IIf(txtques(inti).Visible And Trim(txtques(inti).Text) <> "", txtques(inti).Text, "NA")) &
                       "&ans" & (inti + 1) & "=" & WebUtility.UrlEncode(IIf(txtans(inti).Visible And Trim(txtans(inti).Text) <> "", txtans(inti).Text, "NA"))
        Next
        Return strbody
    End Function

    Private Sub populate_matchboxes()
        Dim ds As New DataSet
        Try
            ds.ReadXml(App_path() & "\Question.xml")
        Catch ex As Exception
            Exit Sub
        End Try
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        For inti As Integer = 0 To 11
            Dim strques As String = functoret_field(dr, "Question" & (inti + 1))
            Dim strans As String = functoret_field(dr, "Answer" & (inti + 1))
            txtques(inti).Text = IIf(strques = "NA", "", strques)
            txtques(inti).Visible = (strques <> "" And strques <> "NA")
            txtans(inti).Text = IIf(strans = "NA", "", strans)
            txtans(inti).Visible = (strans <> "" And strans <> "NA")
        Next
        lblquestions.Visible = True
        lblanswers.Visible = True
    End Sub
End Class
