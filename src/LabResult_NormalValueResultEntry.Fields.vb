' Declares the server-control fields and two helper objects of a partial ASP.NET page class, so
' that the class's other partial parts can read and set them. When the page's control tree is
' built, the framework assigns each control field from the markup control with the same ID.
' Implementing IRequiresSessionState marks the page as needing read-write session state. The two
' helper objects are created with each page instance, before any page event runs.
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web

Imports CKEditor.NET

Partial Public Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' WithEvents lets methods in other partial parts of the class attach to these controls' events
    ''' through Handles clauses, and assigning a new object to a field moves those handlers to that
    ''' object.
    ''' </summary>
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents btnCheckPnic As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hidDocCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnbmcslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnipop As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdndocode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnipno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidiitemslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidsaved As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnItemRemarksEntry As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents DivPtId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivPtName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivPtAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivPtype As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivBillNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivSampleNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivSample As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hidSex As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidDayAge As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidMothAge As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidYearAge As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents DivDoctor As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivpatType As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivHospitalClinic As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivSampleTime As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivElapse As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divResultCalcStatus As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents BtnInfectionDiseaseMarking As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents btnTrSummary As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents btnViewpreResult As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnSave As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BtnTempSaveButton As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnPrint As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnclose As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnInterPretationClose As Global.System.Web.UI.WebControls.ImageButton
    ''' <summary>
    ''' ckInterpretation and ckGroupInterpretation are CKEditor.NET rich-text editors, and each is
    ''' declared beside its own add button, close image button and containing div.
    ''' </summary>
    Protected WithEvents ckInterpretation As Global.CKEditor.NET.CKEditorControl
    Protected WithEvents btnInterpretationadd As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents DivInterpretation As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnClosegroupinterpretation As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents ckGroupInterpretation As Global.CKEditor.NET.CKEditorControl
    Protected WithEvents btnGropupInterPretationAdd As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents DivGroupInterpretation As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' An UpdatePanel needs a ScriptManager on the same page, here ScriptManager1, to make partial
    ''' postbacks; divLoadMessage, an UpdateProgress, is shown while such an asynchronous postback
    ''' is in progress.
    ''' </summary>
    Protected WithEvents updMessage As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' The server-side HtmlForm; server controls must sit inside it to post their values back.
    ''' </summary>
    Protected WithEvents DischargeRequest As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' ASP.NET builds a new page instance for each request, so these initializers run again each
    ''' time, and _labBLL and _genFn do not keep state from one request to the next.
    ''' </summary>
    Dim _labBLL As New Cylaza.Mediware.CAS.Domain.LabResultBLL
    Dim _genFn As New GenFunction

    ''' <summary>
    ''' The body is empty, but the field initializers above run as part of this constructor before
    ''' the body.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
