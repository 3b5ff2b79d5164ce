' Stand-in for clsRegistration.dll, the suite's licence library (not in the repository): the licence check stays in
' force, so no activation key, no pass file and no product is ever accepted, and no pass file is written.
Namespace Global.clsRegistration
    Public Class RegistrationClass
        Public Function IsKeyValid(ByVal ActKey As String, ByVal ProductCode As String, ByVal DriveLetter As String) As Boolean
            Return False
        End Function
        Public Function WritePassFile(ByVal ProductCode As String, ByVal ProgramDataPath As Object, ByVal DriveLetter As String) As Boolean
            Return False
        End Function
        Public Function IsMainValid(ByVal ProductCode As String, ByVal ProgramDataPath As Object, ByVal DriveLetter As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
