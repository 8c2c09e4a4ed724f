Option Strict On
Option Explicit On


Partial Public Class LabResult_NormalValueResultEntry
    Inherits System.Web.UI.Page

    '''<summary>
    '''DivworkListNo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivworkListNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''DivworkList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivworkList As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hidPanicParam control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPanicParam As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''grdResult control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents grdResult As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''upd2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents upd2 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''btnResultUpdateGrid control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnResultUpdateGrid As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''hidControl control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidControl As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidGrpRemark control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidGrpRemark As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidInterPRemark control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidInterPRemark As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''btnDefault control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnDefault As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''txtGrpRemarks control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtGrpRemarks As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''dialog control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents dialog As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtInterPretation control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtInterPretation As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''DIVInterpRemark control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DIVInterpRemark As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''DivNormalvaluelist control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivNormalvaluelist As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''UpdDiplay control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdDiplay As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''GrdPreResult control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents GrdPreResult As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''txtprocedure control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtprocedure As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtproremarks control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtproremarks As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''lblMthduser control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblMthduser As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblMethod control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblMethod As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblMthdChangeDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblMthdChangeDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divDefaultDesc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divDefaultDesc As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnGroupInterPretation control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnGroupInterPretation As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''btnInterpretation control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnInterpretation As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnPreValue control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnPreValue As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''btnproremarks control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnproremarks As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnNormalList control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnNormalList As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''divViewTreatment control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divViewTreatment As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''DivbtnShow control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivbtnShow As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblSamleId control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblSamleId As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblTestName control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTestName As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hidRepType control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidRepType As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''chkCharacter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkCharacter As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''txtresultEdit control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtresultEdit As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''cmbResultEdit control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmbResultEdit As Global.System.Web.UI.HtmlControls.HtmlSelect

    '''<summary>
    '''txtFixedheadEdit control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtFixedheadEdit As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''cmbSymbol control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmbSymbol As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''txtEnteredDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtEnteredDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''HidSampColDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HidSampColDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''cmbUnits control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmbUnits As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''cmbmethod control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmbmethod As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''chkDefaultMethod control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkDefaultMethod As Global.System.Web.UI.WebControls.CheckBox

    '''<summary>
    '''txtNormal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtNormal As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''ancInter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ancInter As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''cmblabTechnician control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cmblabTechnician As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''chkPreResult control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkPreResult As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''DivProResult control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivProResult As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''chkHideResult control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkHideResult As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''txtRemarks control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtRemarks As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''txtAdvice control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtAdvice As Global.System.Web.UI.HtmlControls.HtmlTextArea

    '''<summary>
    '''btnResultAdd control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnResultAdd As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hidPdCodeMain control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPdCodeMain As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPdCodeSub control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPdCodeSub As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPdCodetest control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidPdCodetest As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidDefltNrmFrom control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidDefltNrmFrom As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidDefltNrmTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidDefltNrmTo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidDfltPanicFrm control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidDfltPanicFrm As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidDfltPanicTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hidDfltPanicTo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''HidNrmInCar control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HidNrmInCar As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''lblPanicFrm control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPanicFrm As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblPanicTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPanicTo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''HMin control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HMin As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblNormalValue control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNormalValue As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''HAbn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HAbn As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''HMax control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HMax As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblNormFrm control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNormFrm As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblNormTo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNormTo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''LblResut control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LblResut As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblPanicStatus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblPanicStatus As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblNormalStatus control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNormalStatus As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''chkPanic control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkPanic As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''DivpanicCheck control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivpanicCheck As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''chkAbnormal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkAbnormal As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''DivAbnormal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DivAbnormal As Global.System.Web.UI.HtmlControls.HtmlGenericControl

End Class
