Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One procedure category's accounts for one hospital: AccountCode1..4 are the IP, IP discount,
    ''' OP and OP discount account codes, MainCode the procedure category.
    ''' </summary>
    Public Class FAAccountMapDto
        Public Property AccountCode1 As String
        Public Property AccountCode2 As String
        Public Property AccountCode3 As String
        Public Property AccountCode4 As String
        Public Property HospitalCode As String
        Public Property MainCode As String
    End Class

End Namespace
