Imports System.IO
Imports System.Xml

Partial Public Class Frmauthor
    Inherits Form

    ''' <summary>
    ''' Reads the exam max score (the seventh child of AdminConfig, MaxScore) from the exam's
    ''' AdminConfig.xml on the server into intadminmaxscore; 0 when it cannot be read.
    ''' </summary>
    Private Sub proctoead_maxscorefrom_adminconf()
        intadminmaxscore = 0
        Dim strlocal As String = App_path() & "\AdminConfig.xml"
        If Not functo_downloadfile(functoret_examfolder() & "/AdminConfig.xml", strlocal) Then Exit Sub
        Try
            Dim xmldoc As New XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(strlocal)
            For Each node As XmlNode In xmldoc.SelectNodes("AdminConfig")
                intadminmaxscore = Val(node.ChildNodes.Item(6).InnerText)
            Next
        Catch ex As Exception
            intadminmaxscore = 0
        End Try
    End Sub

    ''' <summary>The exam configuration this screen needs: the exam max score.</summary>
    Private Sub proctoreadfrom_examconfile()
        proctoead_maxscorefrom_adminconf()
    End Sub

    ''' <summary>
    ''' Checks a category's max and pass score from an import sheet: both numbers, the max at most
    ''' 100 and at most the exam max score, the pass score at most the max. "" when they pass.
    ''' </summary>
    Private Function validate_catmaxscore(ByVal strcatmaxscore As String, ByVal strcatpassscore As String) As String
        If Not IsNumeric(strcatmaxscore) Or Not IsNumeric(strcatpassscore) Then Return "Category max score and pass score must be numbers"
        If Val(strcatmaxscore) > 100 Then Return "Category max score cannot be more than 100"
        If Val(strcatmaxscore) > intadminmaxscore Then Return "Category max score cannot be more than the Max Exam Score (" & intadminmaxscore & ")"
        If Val(strcatpassscore) > Val(strcatmaxscore) Then Return "Category pass score cannot be more than the category max score"
        Return ""
    End Function

    ''' <summary>
    ''' Checks a subcategory's max and pass score: both numbers, the max at most the category's
    ''' max, the pass score at most the subcategory max. "" when they pass.
    ''' </summary>
    Private Function validate_subcatmaxscore(ByVal strsubcatmaxscore As String, ByVal strsubcatpassscore As String, ByVal strcatmaxscore As String) As String
        If Not IsNumeric(strsubcatmaxscore) Or Not IsNumeric(strsubcatpassscore) Then Return "Subcategory max score and pass score must be numbers"
        If Val(strsubcatmaxscore) > Val(strcatmaxscore) Then Return "Subcategory max score cannot be more than the category max score"
        If Val(strsubcatpassscore) > Val(strsubcatmaxscore) Then Return "Subcategory pass score cannot be more than the subcategory max score"
        Return ""
    End Function

    Private Sub procto_addlogo()
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            piclogo.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/custombanner.png")
            piclogo.SizeMode = PictureBoxSizeMode.StretchImage
        ElseIf File.Exists(My.Application.Info.DirectoryPath & "\banner.png") Then
            piclogo.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/banner.png")
            piclogo.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub
End Class
