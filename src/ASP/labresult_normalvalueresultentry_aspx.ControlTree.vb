Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class labresult_normalvalueresultentry_aspx
        Inherits Global.LabResult_NormalValueResultEntry

        ''' <summary>
        ''' Fills the content container of the updMessage panel with every control and markup
        ''' fragment of the entry screen. Each control comes from its own __BuildControl… function
        ''' and is appended with AddParsedSubObject. Literal controls between the calls carry the
        ''' static HTML. Append order is both render order and the order of __ctrl.Controls, so
        ''' moving a call moves the element in the output and shifts the index of every later child.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            ' These locals only carry each built control from its builder call to
            ' AddParsedSubObject, and nothing reads them afterwards. Adding or removing a control
            ' needs a matching declaration here but no other bookkeeping.
            Dim ctlBtnCheckPnic As HtmlInputButton
            Dim ctlDivPtId, ctlDivPtName, ctlDivPtAge, ctlDivPtype, ctlDivBillNo, ctlDivSample As HtmlGenericControl
            Dim ctlHidSex, ctlHidDayAge, ctlHidMothAge, ctlHidYearAge, ctlHidDocCode As HtmlInputHidden
            Dim ctlDivDoctor, ctlDivpatType, ctlDivHospitalClinic, ctlDivElapse, ctlDivworkList As HtmlGenericControl
            Dim ctlHidPanicParam As HtmlInputHidden
            Dim ctlUpd2 As UpdatePanel
            Dim ctlBtnResultUpdateGrid As HtmlInputButton
            Dim ctlHidControl, ctlHidGrpRemark, ctlHdnbmcslno, ctlHidInterPRemark As HtmlInputHidden
            Dim ctlBtnDefault As HtmlInputButton
            Dim ctlDialog, ctlDIVInterpRemark As HtmlGenericControl
            Dim ctlUpdDiplay, ctlUpdatePanel1 As UpdatePanel
            Dim ctlTxtprocedure As HtmlInputText
            Dim ctlTxtproremarks As HtmlTextArea
            Dim ctlDivDefaultDesc, ctlDivbtnShow As HtmlGenericControl
            Dim ctlHdnipop As HtmlInputHidden
            Dim ctlLblSamleId, ctlLblTestName As HtmlGenericControl
            Dim ctlHidRepType As HtmlInputHidden
            Dim ctlChkCharacter As HtmlInputCheckBox
            Dim ctlTxtresultEdit As TextBox
            Dim ctlCmbResultEdit As HtmlSelect
            Dim ctlTxtFixedheadEdit As HtmlInputText
            Dim ctlCmbSymbol As DropDownList
            Dim ctlTxtEnteredDate As HtmlInputText
            Dim ctlHidSampColDate, ctlHdndocode As HtmlInputHidden
            Dim ctlCmbUnits, ctlCmbmethod As DropDownList
            Dim ctlChkDefaultMethod As CheckBox
            Dim ctlTxtNormal As HtmlInputText
            Dim ctlAncInter As HtmlImage
            Dim ctlCmblabTechnician As DropDownList
            Dim ctlDivProResult As HtmlGenericControl
            Dim ctlChkHideResult As HtmlInputCheckBox
            Dim ctlTxtRemarks, ctlTxtAdvice As HtmlTextArea
            Dim ctlHdnipno As HtmlInputHidden
            Dim ctlBtnResultAdd As Button
            Dim ctlHidPdCodeMain, ctlHidPdCodeSub, ctlHidPdCodetest, ctlHidDefltNrmFrom, ctlHidDefltNrmTo, ctlHidDfltPanicFrm, ctlHidDfltPanicTo, ctlHidNrmInCar As HtmlInputHidden
            Dim ctlDivResultCalcStatus As HtmlGenericControl
            Dim ctlHidiitemslno As HtmlInputHidden
            Dim ctlBtnInfectionDiseaseMarking, ctlBtnTrSummary As HtmlImage
            Dim ctlBtnViewpreResult, ctlBtnSave, ctlBtnTempSaveButton, ctlBtnPrint, ctlBtnclose As HtmlInputButton
            Dim ctlDivInterpretation, ctlDivGroupInterpretation As HtmlGenericControl
            Dim ctlHidsaved, ctlHdnItemRemarksEntry As HtmlInputHidden
            ' Casting the container to IParserAccessor takes the same path the page parser uses.
            ' On an ordinary Control, AddParsedSubObject appends the object to Controls.
            Dim parser As IParserAccessor = __ctrl
            ' CreateResourceBasedLiteralControl takes an offset and a length into the page's
            ' string resource, which SetStringResourcePointer sets in FrameworkInitialize. The
            ' chunks in this method are laid end to end: 2001 + 483 = 2484 is the next offset,
            ' 2484 + 392 = 2876 the one after, and so on through 10096 + 2792 = 12888, where the
            ' form's closing chunk starts. Changing one chunk's length shifts every later offset,
            ' including those in __BuildControlDischargeRequest and __Render__control1.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2001, 483, True))
            ' btnCheckPnic is the first control in the panel. It comes before the block of hidden
            ' inputs that follows it.
            ctlBtnCheckPnic = Me.__BuildControlbtnCheckPnic()
            parser.AddParsedSubObject(ctlBtnCheckPnic)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2484, 392, True))
            ' hidDocCode through hdnItemRemarksEntry are eight hidden inputs separated only by
            ' whitespace literals. They render as one consecutive run with nothing visible between
            ' them.
            ctlHidDocCode = Me.__BuildControlhidDocCode()
            parser.AddParsedSubObject(ctlHidDocCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ctlHdnbmcslno = Me.__BuildControlhdnbmcslno()
            parser.AddParsedSubObject(ctlHdnbmcslno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ctlHdnipop = Me.__BuildControlhdnipop()
            parser.AddParsedSubObject(ctlHdnipop)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ctlHdndocode = Me.__BuildControlhdndocode()
            parser.AddParsedSubObject(ctlHdndocode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ctlHdnipno = Me.__BuildControlhdnipno()
            parser.AddParsedSubObject(ctlHdnipno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ctlHidiitemslno = Me.__BuildControlhidiitemslno()
            parser.AddParsedSubObject(ctlHidiitemslno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ctlHidsaved = Me.__BuildControlhidsaved()
            parser.AddParsedSubObject(ctlHidsaved)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ctlHdnItemRemarksEntry = Me.__BuildControlhdnItemRemarksEntry()
            parser.AddParsedSubObject(ctlHdnItemRemarksEntry)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2876, 476, True))
            ' From here the controls fill the patient header table, and the literal text around
            ' them supplies the table cells and captions.
            ctlDivPtId = Me.__BuildControlDivPtId()
            parser.AddParsedSubObject(ctlDivPtId)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3352, 273, True))
            ctlDivPtName = Me.__BuildControlDivPtName()
            parser.AddParsedSubObject(ctlDivPtName)
            ' This literal closes the cell holding DivPtName and opens a 30%-wide cell captioned
            ' "Gender/Age". DivPtAge and DivPtype both land in that cell, since only whitespace
            ' separates them.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                         <td style=""width:30%;"">" & vbCrLf & "                           <div class=""bedshift_popup_txt1"">" & vbCrLf & "                                    Gender/Age</div>" & vbCrLf & "                                "))
            ctlDivPtAge = Me.__BuildControlDivPtAge()
            parser.AddParsedSubObject(ctlDivPtAge)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            ctlDivPtype = Me.__BuildControlDivPtype()
            parser.AddParsedSubObject(ctlDivPtype)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3625, 281, True))
            ctlDivBillNo = Me.__BuildControlDivBillNo()
            parser.AddParsedSubObject(ctlDivBillNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     " & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                           " & vbCrLf & "                                        "))
            ' DivSample shares one table cell with the four hidden inputs hidSex, hidDayAge,
            ' hidMothAge and hidYearAge. The literal after hidYearAge is the first to close that
            ' cell.
            ctlDivSample = Me.__BuildControlDivSample()
            parser.AddParsedSubObject(ctlDivSample)
            parser.AddParsedSubObject(New LiteralControl("  " & vbCrLf & "                                "))
            ctlHidSex = Me.__BuildControlhidSex()
            parser.AddParsedSubObject(ctlHidSex)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            ctlHidDayAge = Me.__BuildControlhidDayAge()
            parser.AddParsedSubObject(ctlHidDayAge)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            ctlHidMothAge = Me.__BuildControlhidMothAge()
            parser.AddParsedSubObject(ctlHidMothAge)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            ctlHidYearAge = Me.__BuildControlhidYearAge()
            parser.AddParsedSubObject(ctlHidYearAge)
            ' Closes that cell and opens the cell captioned "Doctor", which receives DivDoctor and
            ' then DivpatType.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                      <div class=""bedshift_popup_txt1"">" & vbCrLf & "                                    Doctor</div>" & vbCrLf & "                                "))
            ctlDivDoctor = Me.__BuildControlDivDoctor()
            parser.AddParsedSubObject(ctlDivDoctor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  "))
            ctlDivpatType = Me.__BuildControlDivpatType()
            parser.AddParsedSubObject(ctlDivpatType)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3906, 300, True))
            ctlDivHospitalClinic = Me.__BuildControlDivHospitalClinic()
            parser.AddParsedSubObject(ctlDivHospitalClinic)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & vbCrLf & "                             <td>" & vbCrLf & "                                "))
            ctlDivElapse = Me.__BuildControlDivElapse()
            parser.AddParsedSubObject(ctlDivElapse)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            ctlDivworkList = Me.__BuildControlDivworkList()
            parser.AddParsedSubObject(ctlDivworkList)
            ' Closes the last header cell, its row, the table and the div around them.
            ' hidPanicParam therefore sits outside the header table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                           " & vbCrLf & "                        </tr>" & vbCrLf & "             " & vbCrLf & "                    </table>" & vbCrLf & "                </div>" & vbCrLf & "         " & vbCrLf & "                "))
            ctlHidPanicParam = Me.__BuildControlhidPanicParam()
            parser.AddParsedSubObject(ctlHidPanicParam)
            ' Opens the ListDIv div with border-box sizing. upd2 through DIVInterpRemark are all
            ' its children, and the literal after DIVInterpRemark closes it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""ListDIv"" class=""LGBorder"" style=""box-sizing:border-box;"">" & vbCrLf & "                  " & vbCrLf & "                    "))
            ctlUpd2 = Me.__BuildControlupd2()
            parser.AddParsedSubObject(ctlUpd2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ctlBtnResultUpdateGrid = Me.__BuildControlbtnResultUpdateGrid()
            parser.AddParsedSubObject(ctlBtnResultUpdateGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ctlHidControl = Me.__BuildControlhidControl()
            parser.AddParsedSubObject(ctlHidControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ctlHidGrpRemark = Me.__BuildControlhidGrpRemark()
            parser.AddParsedSubObject(ctlHidGrpRemark)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ctlHidInterPRemark = Me.__BuildControlhidInterPRemark()
            parser.AddParsedSubObject(ctlHidInterPRemark)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ctlBtnDefault = Me.__BuildControlbtnDefault()
            parser.AddParsedSubObject(ctlBtnDefault)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ctlDialog = Me.__BuildControldialog()
            parser.AddParsedSubObject(ctlDialog)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ctlDIVInterpRemark = Me.__BuildControlDIVInterpRemark()
            parser.AddParsedSubObject(ctlDIVInterpRemark)
            ' DivNormList starts with display: none in its inline style. It and everything placed
            ' in it stay hidden on first render until something changes that style. Its height is
            ' pinned to 283px with !important.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div id=""DivNormList"" style=""width: 100%;height: 283px !important;  margin-top: 1px;padding:5px; background-color: rgb(255, 255, 255);" & vbCrLf & "                    display: none;"">" & vbCrLf & "                    "))
            ctlUpdDiplay = Me.__BuildControlUpdDiplay()
            parser.AddParsedSubObject(ctlUpdDiplay)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4206, 315, True))
            ctlUpdatePanel1 = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(ctlUpdatePanel1)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4521, 781, True))
            ctlTxtprocedure = Me.__BuildControltxtprocedure()
            parser.AddParsedSubObject(ctlTxtprocedure)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5302, 407, True))
            ctlTxtproremarks = Me.__BuildControltxtproremarks()
            parser.AddParsedSubObject(ctlTxtproremarks)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5709, 310, True))
            ctlDivDefaultDesc = Me.__BuildControldivDefaultDesc()
            parser.AddParsedSubObject(ctlDivDefaultDesc)
            ' Opens a left-floated div, 69% wide and 275px high. It holds DivbtnShow, the sample
            ' header line and the single-result edit fields that follow.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""LGBorder"" style=""border: 1px rgb(208, 210, 211) solid; height: 275px;" & vbCrLf & "                        width: 69%; float: left;"">" & vbCrLf & "                        "))
            ctlDivbtnShow = Me.__BuildControlDivbtnShow()
            parser.AddParsedSubObject(ctlDivbtnShow)
            ' Sample header row: the literal writes the "Sample #:" caption, then lblSamleId, then
            ' the "||" literal and lblTestName. Both values print on one bold line separated by
            ' "||".
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                       <div style=""padding: 4px;margin-top: 0px;color:black;border-bottom: 1px solid #dddddd;font-weight: bold;"" class="""">" & vbCrLf & "                               Sample #:" & vbCrLf & "                            "))
            ctlLblSamleId = Me.__BuildControllblSamleId()
            parser.AddParsedSubObject(ctlLblSamleId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            ||"))
            ctlLblTestName = Me.__BuildControllblTestName()
            parser.AddParsedSubObject(ctlLblTestName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                             </div>" & vbCrLf & "                        "))
            ctlHidRepType = Me.__BuildControlhidRepType()
            parser.AddParsedSubObject(ctlHidRepType)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6019, 269, True))
            ctlChkCharacter = Me.__BuildControlchkCharacter()
            parser.AddParsedSubObject(ctlChkCharacter)
            ' Closes the cell holding chkCharacter and opens a 28%-wide cell. txtresultEdit,
            ' cmbResultEdit and txtFixedheadEdit are all placed in it with only whitespace
            ' between, so they occupy the same spot in the layout. cmbSymbol follows after two
            ' non-breaking spaces.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:28%;"">" & vbCrLf & "                                    "))
            ctlTxtresultEdit = Me.__BuildControltxtresultEdit()
            parser.AddParsedSubObject(ctlTxtresultEdit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            ctlCmbResultEdit = Me.__BuildControlcmbResultEdit()
            parser.AddParsedSubObject(ctlCmbResultEdit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            ctlTxtFixedheadEdit = Me.__BuildControltxtFixedheadEdit()
            parser.AddParsedSubObject(ctlTxtFixedheadEdit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    &nbsp; &nbsp;"))
            ctlCmbSymbol = Me.__BuildControlcmbSymbol()
            parser.AddParsedSubObject(ctlCmbSymbol)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6288, 288, True))
            ctlTxtEnteredDate = Me.__BuildControltxtEnteredDate()
            parser.AddParsedSubObject(ctlTxtEnteredDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            ' HidSampColDate sits directly after txtEnteredDate in the same cell, with only
            ' whitespace between them.
            ctlHidSampColDate = Me.__BuildControlHidSampColDate()
            parser.AddParsedSubObject(ctlHidSampColDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6576, 311, True))
            ctlCmbUnits = Me.__BuildControlcmbUnits()
            parser.AddParsedSubObject(ctlCmbUnits)
            ' Closes the units cell and writes a bold "Method" caption in its own cell. The next
            ' cell takes both cmbmethod and chkDefaultMethod.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    <b>Method</b>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            ctlCmbmethod = Me.__BuildControlcmbmethod()
            parser.AddParsedSubObject(ctlCmbmethod)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            ctlChkDefaultMethod = Me.__BuildControlchkDefaultMethod()
            parser.AddParsedSubObject(ctlChkDefaultMethod)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6887, 423, True))
            ctlTxtNormal = Me.__BuildControltxtNormal()
            parser.AddParsedSubObject(ctlTxtNormal)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7310, 412, True))
            ctlAncInter = Me.__BuildControlancInter()
            parser.AddParsedSubObject(ctlAncInter)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7722, 358, True))
            ctlCmblabTechnician = Me.__BuildControlcmblabTechnician()
            parser.AddParsedSubObject(ctlCmblabTechnician)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            ctlDivProResult = Me.__BuildControlDivProResult()
            parser.AddParsedSubObject(ctlDivProResult)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            ctlChkHideResult = Me.__BuildControlchkHideResult()
            parser.AddParsedSubObject(ctlChkHideResult)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8080, 407, True))
            ctlTxtRemarks = Me.__BuildControltxtRemarks()
            parser.AddParsedSubObject(ctlTxtRemarks)
            ' Closes the txtRemarks cell. txtAdvice goes in a top-aligned cell spanning two
            ' columns under a bold "Advice" caption. The next literal opens a right-floated div
            ' for btnResultAdd.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td colspan=""2"" valign=""top"">" & vbCrLf & "                                    <b>Advice</b>" & vbCrLf & "                                    <br />" & vbCrLf & "                                    "))
            ctlTxtAdvice = Me.__BuildControltxtAdvice()
            parser.AddParsedSubObject(ctlTxtAdvice)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               <div style=""float:right;margin-top:8px;"">" & vbCrLf & "                                      "))
            ctlBtnResultAdd = Me.__BuildControlbtnResultAdd()
            parser.AddParsedSubObject(ctlBtnResultAdd)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8487, 282, True))
            ' hidPdCodeMain through HidNrmInCar are eight hidden inputs separated only by
            ' whitespace. The literal after HidNrmInCar closes two divs, so these inputs are the
            ' last children inside the 69%-wide panel.
            ctlHidPdCodeMain = Me.__BuildControlhidPdCodeMain()
            parser.AddParsedSubObject(ctlHidPdCodeMain)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ctlHidPdCodeSub = Me.__BuildControlhidPdCodeSub()
            parser.AddParsedSubObject(ctlHidPdCodeSub)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ctlHidPdCodetest = Me.__BuildControlhidPdCodetest()
            parser.AddParsedSubObject(ctlHidPdCodetest)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ctlHidDefltNrmFrom = Me.__BuildControlhidDefltNrmFrom()
            parser.AddParsedSubObject(ctlHidDefltNrmFrom)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ctlHidDefltNrmTo = Me.__BuildControlhidDefltNrmTo()
            parser.AddParsedSubObject(ctlHidDefltNrmTo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ctlHidDfltPanicFrm = Me.__BuildControlhidDfltPanicFrm()
            parser.AddParsedSubObject(ctlHidDfltPanicFrm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ctlHidDfltPanicTo = Me.__BuildControlhidDfltPanicTo()
            parser.AddParsedSubObject(ctlHidDfltPanicTo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ctlHidNrmInCar = Me.__BuildControlHidNrmInCar()
            parser.AddParsedSubObject(ctlHidNrmInCar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            ' divResultCalcStatus follows that panel rather than sitting inside it.
            ctlDivResultCalcStatus = Me.__BuildControldivResultCalcStatus()
            parser.AddParsedSubObject(ctlDivResultCalcStatus)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8769, 416, True))
            ctlBtnInfectionDiseaseMarking = Me.__BuildControlBtnInfectionDiseaseMarking()
            parser.AddParsedSubObject(ctlBtnInfectionDiseaseMarking)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9185, 369, True))
            ctlBtnTrSummary = Me.__BuildControlbtnTrSummary()
            parser.AddParsedSubObject(ctlBtnTrSummary)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9554, 542, True))
            ' The action buttons sit in one table row. btnViewpreResult has its own cell, btnSave
            ' and BtnTempSaveButton share the next cell, and btnPrint and btnclose get one cell
            ' each. The literal after btnclose closes the row, the table and two enclosing divs.
            ctlBtnViewpreResult = Me.__BuildControlbtnViewpreResult()
            parser.AddParsedSubObject(ctlBtnViewpreResult)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                  <td>" & vbCrLf & "                                      "))
            ctlBtnSave = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(ctlBtnSave)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                      "))
            ctlBtnTempSaveButton = Me.__BuildControlBtnTempSaveButton()
            parser.AddParsedSubObject(ctlBtnTempSaveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                  <td>" & vbCrLf & "                                      "))
            ctlBtnPrint = Me.__BuildControlbtnPrint()
            parser.AddParsedSubObject(ctlBtnPrint)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                  <td>" & vbCrLf))
            ctlBtnclose = Me.__BuildControlbtnclose()
            parser.AddParsedSubObject(ctlBtnclose)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & vbCrLf & "                        </table>" & vbCrLf & "                       " & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
            ' DivInterpretation and DivGroupInterpretation are the last controls in the panel,
            ' placed after the action table's closing markup.
            ctlDivInterpretation = Me.__BuildControlDivInterpretation()
            parser.AddParsedSubObject(ctlDivInterpretation)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ctlDivGroupInterpretation = Me.__BuildControlDivGroupInterpretation()
            parser.AddParsedSubObject(ctlDivGroupInterpretation)
            ' The closing chunk runs 2792 characters from offset 10096, the longest in this
            ' method. It ends at 12888, exactly where the closing chunk of
            ' __BuildControlDischargeRequest begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10096, 2792, True))
        End Sub

        ''' <summary>
        ''' Creates the updMessage UpdatePanel and stores it in the updMessage field before
        ''' returning it, so page code reaches the same instance. Its content is not built here. The
        ''' CompiledTemplateBuilder wraps __BuildControl__control3, and the panel instantiates that
        ''' template into its content container, which arrives there as __ctrl.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlupdMessage() As UpdatePanel
            Dim result As UpdatePanel
            Dim panel As UpdatePanel = New UpdatePanel()
            updMessage = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            panel.ID = "updMessage"
            result = panel
            Return result
        End Function

        ''' <summary>
        ''' Builds the form and stores it in the DischargeRequest field. Its children are
        ''' divLoadMessage, ScriptManager1 and updMessage, in that order, followed by one resource
        ''' literal.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDischargeRequest() As HtmlForm
            Dim result As HtmlForm
            Dim form As HtmlForm = New HtmlForm()
            DischargeRequest = form
            form.ID = "DischargeRequest"
            Dim ctlDivLoadMessage As UpdateProgress
            Dim ctlScriptManager1 As ScriptManager
            Dim ctlUpdMessage As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            ctlDivLoadMessage = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(ctlDivLoadMessage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "  " & vbCrLf & "    "))
            ' ScriptManager1 comes before updMessage in the form's child order. An UpdatePanel
            ' needs a ScriptManager on the page, and the well-known rule is that the ScriptManager
            ' must precede the controls that use it.
            ctlScriptManager1 = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(ctlScriptManager1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "  " & vbCrLf & "         " & vbCrLf & "    "))
            ctlUpdMessage = Me.__BuildControlupdMessage()
            parser.AddParsedSubObject(ctlUpdMessage)
            ' Offset 12888 plus 468 gives 13356, the offset at which __Render__control1 starts
            ' writing.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12888, 468, True))
            result = form
            Return result
        End Function

        ''' <summary>
        ''' Builds the whole page in four steps. It turns event validation off and runs
        ''' InitializeCulture before any child control exists. It then adds the form as the page's
        ''' only parsed child and replaces the page's rendering with __Render__control1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As labresult_normalvalueresultentry_aspx)
            ' With event validation off, posted values and event arguments are not checked against
            ' the values registered during rendering. Options or values added on the client
            ' therefore do not cause a postback to be rejected.
            __ctrl.EnableEventValidation = False
            Me.InitializeCulture()
            Dim form As HtmlForm = Me.__BuildControlDischargeRequest()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(form)
            ' The form is the only child added above, so the render method can reach it as
            ' Controls(0). Adding any child before it would change that index.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole response by hand instead of rendering child controls in order. First
        ''' comes resource text from offset 13356 for 43438 characters, then the BmcSlno and bmcCnt
        ''' request values inside script text. Next comes resource text from 56794 (13356 + 43438)
        ''' for 24729 characters, then the form, then the closing body and html tags.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 13356, 43438, True)
            ' Request("BmcSlno") searches the query string, form, cookies and server variables,
            ' and yields Nothing when the key is absent; JavaScriptStringEncode turns that into an
            ' empty string. The encoding escapes quotes, backslashes and control characters, so
            ' the value cannot end the single-quoted script literal that the "';" written next
            ' closes.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("BmcSlno")))
            ' Ends the statement holding BmcSlno and opens the quoted value of paramDatas.bmccnt
            ' for the next request value.
            __w.Write("';" & vbCrLf & "                        paramDatas.bmccnt = '")
            ' bmcCnt gets the same lookup and encoding as BmcSlno, so an absent key also writes an
            ' empty string.
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("bmcCnt")))
            Me.WriteUTF8ResourceString(__w, 56794, 24729, True)
            ' parameterContainer is the page, so Controls(0) is the DischargeRequest form.
            ' Rendering it also renders updMessage and its template content.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Runs while the page instance is set up. The string resource pointer is set before
        ''' __BuildControlTree because every CreateResourceBasedLiteralControl call and the render
        ''' method read from it, so it must be in place first.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Registers the files in __fileDependencies as dependencies of this page type.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' ValidateInput turns on request validation for the request collections. Later reads,
            ' including Request("BmcSlno") and Request("bmcCnt") during rendering, then throw
            ' HttpRequestValidationException when a value looks like markup or script.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' A fixed value that the framework reads as the hash of this page's control hierarchy and
        ''' uses when checking view state. It is not computed from the tree built above.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1142907085
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
