' Builds the values that the form saves for each of its seven matching rows, numbered 0 to 6. Each
' row supplies the text of its question and answer boxes, a "1" or "0" flag for whether each box
' is shown, and a "1" or "0" flag for whether its correct-answer check box is ticked. Each of the
' five functions takes a row index and reads the matching element of the txtques, txtans or
' chkanscor control arrays. Text values have their quotes escaped so they can sit inside a quoted
' command string. A separate routine reloads dtques from Question.xml in the application folder.
Imports System.IO


Partial Public Class frmdragndropmatchtype1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the escaped text of question box i. Any index outside 0 to 6 matches no branch and
    ''' returns an empty string, not "NA".
    ''' </summary>
    Private Function functoret_ques(ByVal i As Integer) As String
        Dim strpassparamques As String = ""
        If i = 0 Then
            ' Trim is used only for the blank test, so text that is empty or only spaces becomes
            ' "NA" while any other text keeps its leading and trailing spaces. For example, "   "
            ' gives "NA" and " a " stays " a ".
            strpassparamques = CType(IIf(Trim(txtques(0).Text) = "", "NA", txtques(0).Text), String)
            ' Doubling single quotes keeps a quote in the text from ending a single-quoted
            ' literal, so "Tom's" becomes "Tom''s". The double-quote handling runs after this
            ' step, on the already doubled text.
            strpassparamques = Replace(strpassparamques, "'", "''")
            strpassparamques = replace_doublequotes(strpassparamques)
        ElseIf i = 1 Then
            strpassparamques = CType(IIf(Trim(txtques(1).Text) = "", "NA", txtques(1).Text), String)
            strpassparamques = Replace(strpassparamques, "'", "''")
            strpassparamques = replace_doublequotes(strpassparamques)
        ElseIf i = 2 Then
            strpassparamques = CType(IIf(Trim(txtques(2).Text) = "", "NA", txtques(2).Text), String)
            strpassparamques = Replace(strpassparamques, "'", "''")
            strpassparamques = replace_doublequotes(strpassparamques)
        ElseIf i = 3 Then
            strpassparamques = CType(IIf(Trim(txtques(3).Text) = "", "NA", txtques(3).Text), String)
            strpassparamques = Replace(strpassparamques, "'", "''")
            strpassparamques = replace_doublequotes(strpassparamques)
        ElseIf i = 4 Then
            strpassparamques = CType(IIf(Trim(txtques(4).Text) = "", "NA", txtques(4).Text), String)
            strpassparamques = Replace(strpassparamques, "'", "''")
            strpassparamques = replace_doublequotes(strpassparamques)
        ElseIf i = 5 Then
            strpassparamques = CType(IIf(Trim(txtques(5).Text) = "", "NA", txtques(5).Text), String)
            strpassparamques = Replace(strpassparamques, "'", "''")
            strpassparamques = replace_doublequotes(strpassparamques)
        ElseIf i = 6 Then
            strpassparamques = CType(IIf(Trim(txtques(6).Text) = "", "NA", txtques(6).Text), String)
            strpassparamques = Replace(strpassparamques, "'", "''")
            strpassparamques = replace_doublequotes(strpassparamques)
        End If
        ' Still holds the empty string set at the start when i was not in the range 0 to 6.
        Return strpassparamques
    End Function

    ''' <summary>
    ''' Same rules as functoret_ques, applied to answer box i: blank text becomes "NA", single
    ''' quotes are doubled, then double quotes are handled.
    ''' </summary>
    Private Function functoret_answer(ByVal i As Integer) As String
        Dim strpassparamansw As String = ""
        If i = 0 Then
            ' As with questions, an answer of only spaces counts as blank and is stored as "NA",
            ' while non-blank text is kept untrimmed.
            strpassparamansw = CType(IIf(Trim(txtans(0).Text) = "", "NA", txtans(0).Text), String)
            strpassparamansw = Replace(strpassparamansw, "'", "''")
            strpassparamansw = replace_doublequotes(strpassparamansw)
        ElseIf i = 1 Then
            strpassparamansw = CType(IIf(Trim(txtans(1).Text) = "", "NA", txtans(1).Text), String)
            strpassparamansw = Replace(strpassparamansw, "'", "''")
            strpassparamansw = replace_doublequotes(strpassparamansw)
        ElseIf i = 2 Then
            strpassparamansw = CType(IIf(Trim(txtans(2).Text) = "", "NA", txtans(2).Text), String)
            strpassparamansw = Replace(strpassparamansw, "'", "''")
            strpassparamansw = replace_doublequotes(strpassparamansw)
        ElseIf i = 3 Then
            strpassparamansw = CType(IIf(Trim(txtans(3).Text) = "", "NA", txtans(3).Text), String)
            strpassparamansw = Replace(strpassparamansw, "'", "''")
            strpassparamansw = replace_doublequotes(strpassparamansw)
        ElseIf i = 4 Then
            strpassparamansw = CType(IIf(Trim(txtans(4).Text) = "", "NA", txtans(4).Text), String)
            strpassparamansw = Replace(strpassparamansw, "'", "''")
            strpassparamansw = replace_doublequotes(strpassparamansw)
        ElseIf i = 5 Then
            strpassparamansw = CType(IIf(Trim(txtans(5).Text) = "", "NA", txtans(5).Text), String)
            strpassparamansw = Replace(strpassparamansw, "'", "''")
            strpassparamansw = replace_doublequotes(strpassparamansw)
        ElseIf i = 6 Then
            strpassparamansw = CType(IIf(Trim(txtans(6).Text) = "", "NA", txtans(6).Text), String)
            strpassparamansw = Replace(strpassparamansw, "'", "''")
            strpassparamansw = replace_doublequotes(strpassparamansw)
        End If
        ' An index outside 0 to 6 returns an empty string here as well.
        Return strpassparamansw
    End Function

    ''' <summary>
    ''' Converts the visibility of question box i into the string flag "1" or "0". An index outside
    ''' 0 to 6 returns an empty string.
    ''' </summary>
    Private Function functo_retquesctlvisible(ByVal i As Integer) As String
        Dim strinsertques As String = ""
        Dim blnques As Boolean
        If i = 0 Then
            ' The WinForms Visible getter also reads False when a parent container or the form
            ' itself is hidden. This call therefore reflects what is actually on screen, not only
            ' the box's own setting.
            blnques = CType(IIf(txtques(0).Visible = True, True, False), Boolean)
            If blnques = True Then
                strinsertques = "1"
            Else
                strinsertques = "0"
            End If
        ElseIf i = 1 Then
            blnques = CType(IIf(txtques(1).Visible = True, True, False), Boolean)
            If blnques = True Then
                strinsertques = "1"
            Else
                strinsertques = "0"
            End If
        ElseIf i = 2 Then
            blnques = CType(IIf(txtques(2).Visible = True, True, False), Boolean)
            If blnques = True Then
                strinsertques = "1"
            Else
                strinsertques = "0"
            End If
        ElseIf i = 3 Then
            blnques = CType(IIf(txtques(3).Visible = True, True, False), Boolean)
            If blnques = True Then
                strinsertques = "1"
            Else
                strinsertques = "0"
            End If
        ElseIf i = 4 Then
            blnques = CType(IIf(txtques(4).Visible = True, True, False), Boolean)
            If blnques = True Then
                strinsertques = "1"
            Else
                strinsertques = "0"
            End If
        ElseIf i = 5 Then
            blnques = CType(IIf(txtques(5).Visible = True, True, False), Boolean)
            If blnques = True Then
                strinsertques = "1"
            Else
                strinsertques = "0"
            End If
        ElseIf i = 6 Then
            blnques = CType(IIf(txtques(6).Visible = True, True, False), Boolean)
            If blnques = True Then
                strinsertques = "1"
            Else
                strinsertques = "0"
            End If
        End If
        ' Visible rows give "1" and hidden rows give "0". Only an index outside the handled range
        ' leaves the result empty.
        Return strinsertques
    End Function

    ''' <summary>
    ''' Gives the same "1" or "0" visibility flag as functo_retquesctlvisible, but for answer box i.
    ''' </summary>
    Private Function functo_retansctlvisible(ByVal i As Integer) As String
        Dim strinsertans As String = ""
        Dim blnans As Boolean
        If i = 0 Then
            ' Reads the effective visibility, which includes the parent's state, just as for
            ' question boxes.
            blnans = CType(IIf(txtans(0).Visible = True, True, False), Boolean)
            If blnans = True Then
                strinsertans = "1"
            Else
                strinsertans = "0"
            End If
        ElseIf i = 1 Then
            blnans = CType(IIf(txtans(1).Visible = True, True, False), Boolean)
            If blnans = True Then
                strinsertans = "1"
            Else
                strinsertans = "0"
            End If
        ElseIf i = 2 Then
            blnans = CType(IIf(txtans(2).Visible = True, True, False), Boolean)
            If blnans = True Then
                strinsertans = "1"
            Else
                strinsertans = "0"
            End If
        ElseIf i = 3 Then
            blnans = CType(IIf(txtans(3).Visible = True, True, False), Boolean)
            If blnans = True Then
                strinsertans = "1"
            Else
                strinsertans = "0"
            End If
        ElseIf i = 4 Then
            blnans = CType(IIf(txtans(4).Visible = True, True, False), Boolean)
            If blnans = True Then
                strinsertans = "1"
            Else
                strinsertans = "0"
            End If
        ElseIf i = 5 Then
            blnans = CType(IIf(txtans(5).Visible = True, True, False), Boolean)
            If blnans = True Then
                strinsertans = "1"
            Else
                strinsertans = "0"
            End If
        ElseIf i = 6 Then
            blnans = CType(IIf(txtans(6).Visible = True, True, False), Boolean)
            If blnans = True Then
                strinsertans = "1"
            Else
                strinsertans = "0"
            End If
        End If
        ' An index outside 0 to 6 returns an empty string instead of "0".
        Return strinsertans
    End Function

    ''' <summary>
    ''' Converts the state of check box i into "1" when it is ticked and "0" otherwise.
    ''' </summary>
    Private Function functo_retanscor(ByVal i As Integer) As String
        Dim strinsertanscor As String = ""
        Dim blnanscor As Boolean
        If i = 0 Then
            ' Only CheckState.Checked counts as ticked, so an Indeterminate check box is stored as
            ' "0".
            blnanscor = CType(IIf(chkanscor(0).CheckState = CheckState.Checked, True, False), Boolean)
            If blnanscor = True Then
                strinsertanscor = "1"
            Else
                strinsertanscor = "0"
            End If
        ElseIf i = 1 Then
            blnanscor = CType(IIf(chkanscor(1).CheckState = CheckState.Checked, True, False), Boolean)
            If blnanscor = True Then
                strinsertanscor = "1"
            Else
                strinsertanscor = "0"
            End If
        ElseIf i = 2 Then
            blnanscor = CType(IIf(chkanscor(2).CheckState = CheckState.Checked, True, False), Boolean)
            If blnanscor = True Then
                strinsertanscor = "1"
            Else
                strinsertanscor = "0"
            End If
        ElseIf i = 3 Then
            blnanscor = CType(IIf(chkanscor(3).CheckState = CheckState.Checked, True, False), Boolean)
            If blnanscor = True Then
                strinsertanscor = "1"
            Else
                strinsertanscor = "0"
            End If
        ElseIf i = 4 Then
            blnanscor = CType(IIf(chkanscor(4).CheckState = CheckState.Checked, True, False), Boolean)
            If blnanscor = True Then
                strinsertanscor = "1"
            Else
                strinsertanscor = "0"
            End If
        ElseIf i = 5 Then
            blnanscor = CType(IIf(chkanscor(5).CheckState = CheckState.Checked, True, False), Boolean)
            If blnanscor = True Then
                strinsertanscor = "1"
            Else
                strinsertanscor = "0"
            End If
        ElseIf i = 6 Then
            blnanscor = CType(IIf(chkanscor(6).CheckState = CheckState.Checked, True, False), Boolean)
            If blnanscor = True Then
                strinsertanscor = "1"
            Else
                strinsertanscor = "0"
            End If
        End If
        ' An index outside 0 to 6 returns an empty string.
        Return strinsertanscor
    End Function

    ''' <summary>
    ''' Replaces dtques with the first table read from Question.xml, even though the routine's name
    ''' says it writes.
    ''' </summary>
    Private Sub procto_writexmltodatatable()
        Dim dsques As DataSet = New DataSet
        ' dtques is reset before the file check. If the file is missing, dtques is left as an
        ' empty table with no columns rather than keeping its earlier rows.
        dtques = New DataTable
        Dim strquespath As String
        ' The file name is appended to the folder returned by Modcon.App_path with a backslash
        ' separator. The same path is built again for the read below.
        strquespath = Modcon.App_path() & "\Question.xml"
        If File.Exists(strquespath) Then
            dsques.ReadXml(Modcon.App_path() & "\Question.xml")
            ' Only the first table of the loaded DataSet is kept, and any other tables read from
            ' the XML are ignored.
            dtques = dsques.Tables(0)
        End If
    End Sub
End Class
