Imports System.Net

Partial Public Class frmdragndropmatchtype1

    ''' <summary>
    ''' The six question/answer pairs with their visible flags and correct ticks, as the add and
    ''' update requests send them (ques, ans, qv, av, cor 1-6), for the insert request.
    ''' </summary>
    Private Function functoret_matchpairs() As String
        Dim strbody As String = ""
        For i As Integer = 0 To 5
            strbody &= "&ques" & (i + 1) & "=" & WebUtility.UrlEncode(functoret_ques(i)) & "&ans" & (i + 1) & "=" & WebUtility.UrlEncode(functoret_answer(i)) &
                       "&qv" & (i + 1) & "=" & functo_retquesctlvisible(i) & "&av" & (i + 1) & "=" & functo_retansctlvisible(i) & "&cor" & (i + 1) & "=" & functo_retanscor(i)
        Next
        Return strbody
    End Function
End Class
