''' <summary>
''' The single (S) and multiple (M) choice editor: the choice editor with gstrqtype fixing the type.
''' </summary>
Public Class frmmcsa
    Inherits frmmcsahtmleditor

    Public Sub New()
        MyBase.New()
        Me.Text = "Single/Multiple choice question"
    End Sub
End Class

''' <summary>
''' The paper exam's HTML type editor: questions go to PaperExamScripts.php.
''' </summary>
Public Class frmmcsa1
    Inherits frmmcsahtmleditor

    Public Sub New()
        MyBase.New()
        Me.Text = "Paper exam - HTML type question"
        strexamscript = "PaperExamScripts.php"
    End Sub
End Class

''' <summary>
''' The paper exam's single choice editor: questions go to PaperExamScripts.php.
''' </summary>
Public Class frmmcsa2
    Inherits frmmcsahtmleditor

    Public Sub New()
        MyBase.New()
        Me.Text = "Paper exam - single choice question"
        strexamscript = "PaperExamScripts.php"
    End Sub
End Class

''' <summary>
''' The paper exam's PDF type editor: questions go to PaperExamScripts.php.
''' </summary>
Public Class frmpdf1
    Inherits frmpdf

    Public Sub New()
        MyBase.New()
        Me.Text = "Paper exam - PDF type question"
        strexamscript = "PaperExamScripts.php"
    End Sub
End Class
