' Sets up a lab result entry page on its first load by checking the session, applying the user's
' menu rights and the lab's parameter settings to show or hide controls, filling the dropdowns,
' loading the results, and then focusing the grid row for the requested test. LoadRights keeps the
' rights table in ViewState so later postbacks can read it. Focus is set only after LoadLabResult
' runs, because the scan needs grdResult to have rows.
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Web
Imports System.Web.UI.HtmlControls

Partial Public Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

#Region "Page Load"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFn.CheckSession()
        If Not Me.Page.IsPostBack Then
            divViewTreatment.Visible = False
            ' Without an Edit parameter in the request, printing stays blocked on the first
            ' render.
            If IsNothing(Request("Edit")) Then
                btnPrint.Disabled = True
            End If
            ' Defaults to "N" when the ItemRemarksEntryinResult app setting is absent, and the
            ' hidden field carries the flag to the browser.
            Dim IRE As String = "N"
            Dim ItemRemarksEntry As String = ConfigurationManager.AppSettings("ItemRemarksEntryinResult")
            If Not IsNothing(ItemRemarksEntry) Then
                IRE = ItemRemarksEntry
            End If
            hdnItemRemarksEntry.Value = IRE
            LoadRights()
            ' The invariant culture keeps the 12-hour dd/MM/yyyy hh:mm:ss tt text the same
            ' whatever the server locale.
            txtEnteredDate.Value = System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
            FillCombos()
            LoadLabResult()
            ' Only the first row whose hidTestCode matches TestPdCode gets focus, and Exit Sub
            ' ends the scan. Report type "X" uses the fixed-head dropdown and shows the extra
            ' value box, while any other type focuses the free-text result and hides that box.
            For Each gr As GridViewRow In grdResult.Rows
                If CType(gr.FindControl("hidTestCode"), HtmlInputHidden).Value.Trim = Request("TestPdCode") Then
                    If CType(gr.FindControl("hidRepType"), HtmlInputHidden).Value.Trim = "X" Then
                        CType(gr.FindControl("cmbFixedHeadResult"), HtmlSelect).Focus()
                        CType(gr.FindControl("txtFixedheadValue"), HtmlInputText).Visible = True
                    Else
                        CType(gr.FindControl("txtResult"), HtmlInputText).Focus()
                        CType(gr.FindControl("txtFixedheadValue"), HtmlInputText).Visible = False
                    End If
                    Exit Sub
                End If
            Next
        End If
    End Sub
    Private Sub LoadRights()
        Dim DtUser_Rights As DataTable = New MenuBLL().GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")
        ViewState("Rights") = DtUser_Rights
        ' Rights are matched on CMENU_UNIQUEID, so a missing row hides the infection button or
        ' locks the entered-date field.
        If DtUser_Rights.Select("CMENU_UNIQUEID='ALLOW_INFEC_DISES_MARK'").Count > 0 Then
            Me.BtnInfectionDiseaseMarking.Visible = True
        Else
            Me.BtnInfectionDiseaseMarking.Visible = False
        End If
        If DtUser_Rights.Select("CMENU_UNIQUEID='ALLOW_EDIT_RESULT_ENTRY_TIME'").Count > 0 Then
            txtEnteredDate.Disabled = False
        Else
            txtEnteredDate.Disabled = True
        End If
        Dim objLab As LABParameterSettingDTO
        _genFn.CheckSession()
        objLab = _labBLL.GetLabParameter(Session("HoCode"), Session("LbCode"))
        hidPanicParam.Value = objLab.ShwPanicAlert
        ' WorkListRequired must be exactly "Y" to show the worklist, but SCRequired hides the
        ' sample section only when it is exactly "N", so any other value shows it.
        Select Case objLab.WorkListRequired
            Case "Y"
                DivworkList.Visible = True
            Case Else
                DivworkList.Visible = False
        End Select
        Select Case objLab.SCRequired
            Case "N"
                DivSample.Visible = False
            Case Else
                DivSample.Visible = True
        End Select
    End Sub

    Private Sub FillCombos()
        Dim dt As DataTable
        ' The same placeholder ListItem with value "0" goes in at index 0 of all three lists.
        Dim nulitem As New ListItem("--Select --", "0")
        'Lab technician
        dt = _labBLL.GetLabTechnician("", "")
        cmblabTechnician.DataValueField = "LT_CODE"
        cmblabTechnician.DataTextField = "LTC_DESC"
        cmblabTechnician.DataSource = dt
        cmblabTechnician.DataBind()
        cmblabTechnician.Items.Insert(0, nulitem)

        dt.Clear()
        ' The method list gets only the placeholder here and is not bound to any data.
        cmbmethod.Items.Insert(0, nulitem)
        dt.Clear()
        'symbols
        dt = _labBLL.GetSymbol()

        cmbSymbol.DataTextField = "lsc_symbol"
        cmbSymbol.DataValueField = "lsc_symbol"
        cmbSymbol.DataSource = dt
        cmbSymbol.DataBind()
        cmbSymbol.Items.Insert(0, nulitem)
        dt.Clear()
    End Sub
#End Region

End Class
