Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Carries one bed's cleaning request to updateCompleteClRequest, which binds each property to
    ''' its CLEANING_REQUEST column, keyed by sbedcode.
    ''' </summary>
    Public Class CleaningRequestDto
        Public Property sbedcode As String
        Public Property MH_CODE As String
        Public Property dtCleanedDate As DateTime
        Public Property cStatus As Char
        Public Property sRemarks As String
        Public Property sEmpId As String
        Public Property sCleanedLocation As String
        Public Property ReqFrom As String
        Public Property DoCode As String
        Public Property ipno As String
    End Class
End Namespace
