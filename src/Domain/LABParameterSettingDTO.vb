Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>A lab's settings for result entry; each holds "Y" or "N".</summary>
    Public Class LABParameterSettingDTO
        ''' <summary>
        ''' These defaults stand when GetLabParameter finds no row for the lab, so SCRequired,
        ''' AgeRequired and ResultVerification start as "Y" and the other five as "N".
        ''' </summary>
        Public Property ShwPanicAlert As String = "N"
        Public Property WorkListRequired As String = "N"
        Public Property SCRequired As String = "Y"
        Public Property AllowMachineResultForEntryUser As String = "N"
        Public Property OutsideResultEntry As String = "N"
        Public Property ShowInterpretation As String = "N"
        Public Property AgeRequired As String = "Y"
        Public Property ResultVerification As String = "Y"
    End Class

End Namespace
