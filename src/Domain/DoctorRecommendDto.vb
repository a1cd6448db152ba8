Namespace Cylaza.Mediware.CAS.Domain
    ' One doctor's recommended medicine, as the page saves it.
    Public Class DoctorRecommendDto
        ''' <summary>
        ''' Every field is text; the save converts DocSlno to an integer and ReComQty to a decimal,
        ''' with empty meaning 0 and NULL respectively.
        ''' </summary>
        Public Property DocSlno As String
        Public Property ReComMedicineName As String
        Public Property ReComGenericName As String
        Public Property ReComDoctorCode As String
        Public Property ReComQty As String
        Public Property ReComStatus As String
        Public Property US_CODE As String
        Public Property DDC_MHCODE As String
    End Class
End Namespace
