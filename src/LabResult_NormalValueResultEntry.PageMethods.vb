' Serves web methods that client script on the lab result entry page calls with a dictionary of
' string values. Each method reads its keys, asks LabResultBLL for a DataTable, uses only the
' first row, and returns plain strings to the caller. The methods share no state and need no call
' order. On any exception each one writes a line to the log through GenFunction, then rethrows.
Imports System.Web
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Collections.Generic
Imports System.Web.Script.Serialization
Partial Public Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

#Region "Webservices"


    ''' <summary>
    ''' Always answers with the same three keys: testname, PatientID and remarks. When a row is
    ''' found, the test name and remarks are put into proper case, so "SERUM IRON" becomes "Serum
    ''' Iron", and PatientID comes from the PATIENT column. When no row is found, the ptid that was
    ''' passed in is echoed back with empty testname and remarks, so the client can read the keys in
    ''' both cases.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function GetProcedureremarks(ByVal paramData As Dictionary(Of [String], [String])) As Dictionary(Of [String], [String])


        Try
            Dim dtRemarks As DataTable
            Dim remarks As String = ""
            Dim bmcslno As String
            Dim pdcode As String
            Dim ptid As String
            bmcslno = paramData.Item("bmcslno")
            ptid = paramData.Item("ptid")
            pdcode = paramData.Item("pdcode")


            dtRemarks = (New LabResultBLL).GetProcedureremarks(bmcslno, ptid, pdcode)
            If dtRemarks.Rows.Count > 0 Then
                Dim patient As String = dtRemarks.Rows(0).Item("PATIENT").ToString()
                Dim test As String = StrConv(dtRemarks.Rows(0).Item("TEST").ToString(), VbStrConv.ProperCase)
                ' A null REMARKS column becomes an empty string rather than being passed through
                ' StrConv.
                If Not IsDBNull(dtRemarks.Rows(0).Item("REMARKS")) Then
                    remarks = StrConv(dtRemarks.Rows(0).Item("REMARKS").ToString(), VbStrConv.ProperCase)
                Else
                    remarks = ""
                End If

                Dim dictionaryPNT As New Dictionary(Of String, String)()
                dictionaryPNT.Add("testname", test)
                dictionaryPNT.Add("PatientID", patient)
                dictionaryPNT.Add("remarks", remarks)
                Return dictionaryPNT
            Else
                Dim dictionaryPNT As New Dictionary(Of String, String)()

                dictionaryPNT.Add("PatientID", ptid)
                dictionaryPNT.Add("testname", "")
                dictionaryPNT.Add("remarks", "")
                Return dictionaryPNT
            End If

        Catch ex As Exception
            ' Any failure, including a missing "bmcslno", "ptid" or "pdcode" key, is logged and
            ' answered as an error.
            Dim _GenFun As New GenFunction
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the NRC_ABPANSTATUS of the first row found for the given pdcodes and selectedVal. It
    ''' returns an empty string when no row matches.
    ''' </summary>
    <WebMethod(EnableSession:=True)> _
    Public Shared Function LoadPanicNorm(ByVal paramData As Dictionary(Of [String], [String])) As String
        Dim bllobj As LabResultBLL = New LabResultBLL()

        Dim dtStatus As DataTable
        Try
            Dim pdcodes As String = paramData.Item("pdcodes")
            Dim selectedVal As String = paramData.Item("selectedVal")
            Dim Flag As String = ""

            dtStatus = bllobj.LoadPanicNormVal(pdcodes, selectedVal)
            If dtStatus.Rows.Count > 0 Then
                Flag = dtStatus.Rows(0).Item("NRC_ABPANSTATUS").ToString()

            End If
            Return Flag
        Catch ex As Exception
            Dim _GenFun As New GenFunction
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Answers with a single PanicAbnorm entry that starts as "N". Any gtype other than "M" or "F"
    ''' is sent to the lookup as gender "G".
    ''' </summary>
    <WebMethod()> _
    Public Shared Function GetImmuRsltStatus(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim bllobj As New LabResultBLL
        Dim dtStatus As New DataTable
        Try
            Dim PanicAbnorm As String = "N"
            Dim Gender As String = "G"
            If paramData.Item("gtype") = "M" Or paramData.Item("gtype") = "F" Then
                Gender = paramData.Item("gtype")
            End If
            ' A blank result skips the lookup, so the new, empty DataTable keeps PanicAbnorm at
            ' "N". For example, gtype "X" with reslt "" answers {"PanicAbnorm": "N"} without
            ' calling the database.
            If Not paramData.Item("reslt") = "" Then
                dtStatus = bllobj.GetImmunologyNormValue(paramData.Item("reslt"), paramData.Item("pdcodes"), Gender, paramData.Item("bmcslno"), paramData.Item("bmccnt"))
            End If

            If dtStatus.Rows.Count > 0 Then
                PanicAbnorm = dtStatus.Rows(0).Item("NRC_ABPANSTATUS").ToString()

            End If
            Dim dicResult As New Dictionary(Of String, String)
            dicResult.Add("PanicAbnorm", PanicAbnorm)
            Return dicResult
        Catch ex As Exception
            Dim _GenFun As New GenFunction
            ' This log line records ex.Source instead of the request URL, and it passes Nothing in
            ' place of the exception object.
            _GenFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception Name: " & ex.Message & " Exception Source : " & ex.Source, Nothing, "", "")
            ' The caller is answered with the error, not with a normal status.
            Throw
        End Try
    End Function


#End Region


End Class
