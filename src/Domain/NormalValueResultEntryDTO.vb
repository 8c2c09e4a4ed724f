Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>One test row's result as the entry page saves it.</summary>
    Public Class NormalValueResultEntryDTO
        ''' <summary>
        ''' Copied from the grid row's hidden bill serial field; never checked for empty before
        ''' saving.
        ''' </summary>
        Public Property BMC_SLNO As String = ""
        Public Property BMC_CNT As String = ""
        Public Property PD_CODE As String = ""
        Public Property TSC_PDCODESUB As String = ""
        ''' <summary>
        ''' Numeric result. The save handler leaves it at 0 for character rows and for text that Val
        ''' reads as zero, and 0 also counts as no numeric result when the handler decides whether
        ''' to keep the row.
        ''' </summary>
        Public Property TSN_RESULT As Double
        ''' <summary>
        ''' Character result. For a fixed-head row it holds the dropdown value, the typed text, or
        ''' both joined as "dropdown~text", capped at 25 characters by the save handler.
        ''' </summary>
        Public Property TSC_RESULT As String = ""
        ''' <summary>
        ''' "N" for a numeric row of any report type except "I", "C" for a character row; numeric
        ''' rows of report type "I" keep the empty default.
        ''' </summary>
        Public Property TSC_NORMTYPE As String = ""
        Public Property TSC_UNITS As String = ""
        Public Property TSN_FROM_NORM As Double
        Public Property TSN_TO_NORM As Double
        Public Property TSC_NORMAL As String = ""
        Public Property PANIC_FROM As Double
        Public Property PANIC_TO As Double
        ''' <summary>
        ''' Set to "Y" or "N" on every saved row.
        ''' </summary>
        Public Property TSC_PANIC As String = ""
        Public Property TSC_ABNORMAL As String = ""
        ''' <summary>
        ''' Keeps the default Date when the row's panic time is empty or fails to parse.
        ''' </summary>
        Public Property TSD_PANICINFODATE As Date
        Public Property TSC_PANICTOWHOM As String = ""
        Public Property TSC_RESULTSYMBOL As String = ""
        Public Property LT_CODE As String = ""
        Public Property TSD_ENTDATE As Date
        Public Property TM_CODE As String = ""
        Public Property Defaultmethod As Boolean
        Public Property TESTREMARKS As String = ""
        Public Property TSC_ADVICE As String = ""
        Public Property TSC_RESULTHIDE As String = ""
        Public Property TSC_PREPUSCODE As String = ""
        Public Property TSC_TESTGROUPREMARK As String = ""
        Public Property TSC_INTERPRETATION As String = ""
        ''' <summary>
        ''' Taken from the row's provisional-result field or forced to "Y" by the lab parameters,
        ''' and otherwise empty; the value "P" also fills tsc_provresult_uscode.
        ''' </summary>
        Public Property tsc_checked As String = ""
        Public Property tsc_chekuscode As String = ""
        Public Property tsc_provresult_uscode As String = ""
        ''' <summary>
        ''' "Y" or "N", or left empty for a fixed-head row whose dropdown has no selection.
        ''' </summary>
        Public Property TSC_ENTERED As String = ""
        Public Property UserCode As String = ""
        Public Property MultiHospitalCode As String = ""
        Public Property SProcedureInterpretation As String = ""
        Public Property ProIntrpretation As String = ""
        Public Property SProcedureGroupInterpretation As String = ""
        Public Property ProGroupIntrpretation As String = ""
        Public Property EQ_CODE As String = ""
    End Class

End Namespace
