Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class dischargesummary_dsconsult_aspx
        Inherits Global.DischargeSummary_DSConsult
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/DischargeSummary/DSConsult.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/DischargeSummary/DSConsult.aspx"
                dependencies(1) = "~/DischargeSummary/DSConsult.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim ctrl As New HtmlMeta()
            CType(ctrl, IAttributeAccessor).SetAttribute("http-equiv", "Content-Type")
            ctrl.Content = "text/html; charset=utf-8"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlMeta
            Dim ctrl As New HtmlMeta()
            ctrl.Name = "viewport"
            ctrl.Content = "width=device-width, initial-scale=1.0"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Ellíder EMR - Easy to Use Web EMR for your clinical requirements."))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            ctrl.Href = "../Img/favicon.ico"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim ctrl As New HtmlLink()
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            ctrl.Href = "../css/EMRdemo.css"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim ctrl As New HtmlLink()
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            ctrl.Href = "../css/EMRpatientRecord.css"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Dim parser As IParserAccessor = ctrl
            Dim contentTypeMeta As HtmlMeta = Me.__BuildControl__control3()
            parser.AddParsedSubObject(contentTypeMeta)
            Dim viewportMeta As HtmlMeta = Me.__BuildControl__control4()
            parser.AddParsedSubObject(viewportMeta)
            Dim title As HtmlTitle = Me.__BuildControl__control5()
            parser.AddParsedSubObject(title)
            Dim iconLink As HtmlLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(iconLink)
            Dim styleLink As HtmlLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(styleLink)
            Dim jqueryUiLink As HtmlLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(jqueryUiLink)
            Dim demoLink As HtmlLink = Me.__BuildControl__control9()
            parser.AddParsedSubObject(demoLink)
            Dim patientRecordLink As HtmlLink = Me.__BuildControl__control10()
            parser.AddParsedSubObject(patientRecordLink)
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
            Return ctrl
        End Function

        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            parameterContainer.Controls(5).RenderControl(__w)
            parameterContainer.Controls(6).RenderControl(__w)
            parameterContainer.Controls(7).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 0, 143, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("pt_no")))
            Me.WriteUTF8ResourceString(__w, 143, 26, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Request("Docode")))
            Me.WriteUTF8ResourceString(__w, 169, 989, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmenuContainer() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("section")
            menuContainer = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "ac-container")
            ctrl.ID = "menuContainer"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbCrLf & vbTab))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnDSUser() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnDSUser = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnDSUser"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblVisitDate() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblVisitDate = ctrl
            ctrl.ID = "lblVisitDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Admit Date")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                         Working...Please Wait...</div>" & vbCrLf & "                 "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            updateProgress1 = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            ctrl.ID = "updateProgress1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgPhoto() As HtmlImage
            Dim ctrl As New HtmlImage()
            imgPhoto = ctrl
            ctrl.TemplateControl = Me
            ctrl.Src = "../Img/nophoto.png"
            ctrl.ID = "imgPhoto"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 4px; border-color: rgb(168, 168, 168); width: 43%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientId() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblPatientId = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "BlueRTCurveBox")
            ctrl.ID = "lblPatientId"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top:8px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientName() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblPatientName = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRBCurveBox")
            ctrl.ID = "lblPatientName"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "line-height: 15px;padding-top: 3px;padding-bottom: 3px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientAge() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblPatientAge = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
            ctrl.ID = "lblPatientAge"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right; font-weight: bold;" & vbCrLf & "                             font-size: 14px; color: black; line-height: 21px; border-bottom: 1px solid gray;" & vbCrLf & "                             margin-bottom: 5px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientOccupation() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblPatientOccupation = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
            ctrl.ID = "lblPatientOccupation"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "background-color: rgba(57, 153, 19, 0.16);" & vbCrLf & "                             color: rgb(27, 25, 27); font-weight: bold; padding: 5px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientDob() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblPatientDob = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
            ctrl.ID = "lblPatientDob"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientContact() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblPatientContact = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
            ctrl.ID = "lblPatientContact"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblpatientInsurance() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblpatientInsurance = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
            ctrl.ID = "lblpatientInsurance"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientAddress() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblPatientAddress = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
            ctrl.ID = "lblPatientAddress"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLblDocName() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            LblDocName = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
            ctrl.ID = "LblDocName"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblBedNumber() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblBedNumber = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRBCurveBox")
            ctrl.ID = "lblBedNumber"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "background-color: #8BC34A;margin-top: 2px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblInsurSchemeName() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblInsurSchemeName = ctrl
            ctrl.ID = "lblInsurSchemeName"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgInsStat() As HtmlImage
            Dim ctrl As New HtmlImage()
            imgInsStat = ctrl
            ctrl.Src = "../Img/umbrella.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Insured")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: relative; margin-top: 3px;" & vbCrLf & "                                 float: right;")
            ctrl.ID = "imgInsStat"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimgSchStat() As HtmlImage
            Dim ctrl As New HtmlImage()
            imgSchStat = ctrl
            ctrl.Src = "../Img/Scheme.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Scheme")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: relative; margin-top: 3px;" & vbCrLf & "                                 float: right;")
            ctrl.ID = "imgSchStat"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblInsuranceSchemeStat() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            lblInsuranceSchemeStat = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRBCurveBox")
            ctrl.ID = "lblInsuranceSchemeStat"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "background-color: rgb(109, 109, 109); font-weight: normal;" & vbCrLf & "                            line-height: 20px;margin-top: 2px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            Dim schemeName As HtmlGenericControl = Me.__BuildControllblInsurSchemeName()
            parser.AddParsedSubObject(schemeName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            Dim insuredImage As HtmlImage = Me.__BuildControlimgInsStat()
            parser.AddParsedSubObject(insuredImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            Dim schemeImage As HtmlImage = Me.__BuildControlimgSchStat()
            parser.AddParsedSubObject(schemeImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRemarks() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            txtRemarks = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Enter Remarks")
            ctrl.ID = "txtRemarks"
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "2000")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "max-height: 300px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivRemarks() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivRemarks = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivRemarks"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             <img src=""../img/DocComments.png"" style=""position: fixed; margin-top: 15px; margin-left: 3px;"" />" & vbCrLf & "                             "))
            Dim remarks As HtmlTextArea = Me.__BuildControltxtRemarks()
            parser.AddParsedSubObject(remarks)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & " " & vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRefreshAllergy() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnRefreshAllergy = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnRefreshAllergy"
            ctrl.Value = "refresh"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnRefreshPatientInfo() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnRefreshPatientInfo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnRefreshPatientInfo"
            ctrl.Value = "refresh"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDivAlergy() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivAlergy = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "DivAlergy"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Alergy LGShadow LGBorder")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "max-height:130px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim photo As HtmlImage = Me.__BuildControlimgPhoto()
            parser.AddParsedSubObject(photo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1158, 6, True))
            Dim patientId As HtmlGenericControl = Me.__BuildControllblPatientId()
            parser.AddParsedSubObject(patientId)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         <!-- Name <br>-->" & vbCrLf & "                         "))
            Dim patientName As HtmlGenericControl = Me.__BuildControllblPatientName()
            parser.AddParsedSubObject(patientName)
            parser.AddParsedSubObject(New LiteralControl("                         " & vbCrLf & "                         <!--Gender/ Age <br>-->" & vbCrLf & "                         "))
            Dim patientAge As HtmlGenericControl = Me.__BuildControllblPatientAge()
            parser.AddParsedSubObject(patientAge)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim patientOccupation As HtmlGenericControl = Me.__BuildControllblPatientOccupation()
            parser.AddParsedSubObject(patientOccupation)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         <!--DOB<br>-->" & vbCrLf & "                         "))
            Dim patientDob As HtmlGenericControl = Me.__BuildControllblPatientDob()
            parser.AddParsedSubObject(patientDob)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim patientContact As HtmlGenericControl = Me.__BuildControllblPatientContact()
            parser.AddParsedSubObject(patientContact)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim patientInsurance As HtmlGenericControl = Me.__BuildControllblpatientInsurance()
            parser.AddParsedSubObject(patientInsurance)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         <div class=""PSub"" id=""lblpatientInsuranceInfo"">" & vbCrLf & "                         </div>" & vbCrLf & "                         "))
            Dim patientAddress As HtmlGenericControl = Me.__BuildControllblPatientAddress()
            parser.AddParsedSubObject(patientAddress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim docName As HtmlGenericControl = Me.__BuildControlLblDocName()
            parser.AddParsedSubObject(docName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim bedNumber As HtmlGenericControl = Me.__BuildControllblBedNumber()
            parser.AddParsedSubObject(bedNumber)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim insuranceSchemeStat As HtmlGenericControl = Me.__BuildControllblInsuranceSchemeStat()
            parser.AddParsedSubObject(insuranceSchemeStat)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         " & vbCrLf & vbCrLf & "                         "))
            Dim remarksBox As HtmlGenericControl = Me.__BuildControlDivRemarks()
            parser.AddParsedSubObject(remarksBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim refreshAllergy As HtmlInputButton = Me.__BuildControlbtnRefreshAllergy()
            parser.AddParsedSubObject(refreshAllergy)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         "))
            Dim refreshPatientInfo As HtmlInputButton = Me.__BuildControlbtnRefreshPatientInfo()
            parser.AddParsedSubObject(refreshPatientInfo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                 " & vbCrLf & "                         "))
            Dim allergy As HtmlGenericControl = Me.__BuildControlDivAlergy()
            parser.AddParsedSubObject(allergy)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                         <iframe id=""divReferenceRequest"" class=""LGBorder LGShadow"" style=""display: none"">" & vbCrLf & "                         </iframe>" & vbCrLf & "                     "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdPanelAllergy() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            UpdPanelAllergy = ctrl
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            ctrl.ID = "UpdPanelAllergy"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblid() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblid = ctrl
            ctrl.ID = "lblid"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "BlueRoundBox")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-size: 17px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblname() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblname = ctrl
            ctrl.ID = "lblname"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRoundBox")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "max-width:200px !important;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblBedNo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblBedNo = ctrl
            ctrl.ID = "lblBedNo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbldob() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lbldob = ctrl
            ctrl.ID = "lbldob"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAge() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblAge = ctrl
            ctrl.ID = "lblAge"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDocCode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnDocCode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            ctrl.ID = "hdnDocCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDsConsult() As HtmlForm
            Dim ctrl As New HtmlForm()
            DsConsult = ctrl
            ctrl.ID = "DsConsult"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim scriptManager As ScriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1164, 240, True))
            Dim menu As HtmlGenericControl = Me.__BuildControlmenuContainer()
            parser.AddParsedSubObject(menu)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1404, 160, True))
            Dim dsUserButton As HtmlInputButton = Me.__BuildControlbtnDSUser()
            parser.AddParsedSubObject(dsUserButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "             </div>" & vbCrLf & "         </div>" & vbCrLf & "         <div id='divColumnRight'>" & vbCrLf & "             <div id=""divAdmitInfo"" title=""Admit Date"">" & vbCrLf & "                 "))
            Dim visitDate As HtmlGenericControl = Me.__BuildControllblVisitDate()
            parser.AddParsedSubObject(visitDate)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1564, 212, True))
            Dim progress As UpdateProgress = Me.__BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "             <div id=""DivPatientInfo"" style=""margin-top: 32px;"">" & vbCrLf & "                 "))
            Dim allergyPanel As UpdatePanel = Me.__BuildControlUpdPanelAllergy()
            parser.AddParsedSubObject(allergyPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "             </div>" & vbCrLf & "         </div>" & vbCrLf & "     </div>" & vbCrLf & "     <div id=""divPantientInfoTop"" style=""position: absolute; top: 7px; right: 20%; z-index: 30;" & vbCrLf & "         font-size: 14px; display: block; margin-left: 170px"">" & vbCrLf & "         "))
            Dim idLabel As HtmlGenericControl = Me.__BuildControllblid()
            parser.AddParsedSubObject(idLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         &nbsp;" & vbCrLf & "         "))
            Dim nameLabel As HtmlGenericControl = Me.__BuildControllblname()
            parser.AddParsedSubObject(nameLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         &nbsp;" & vbCrLf & "         "))
            Dim bedNoLabel As HtmlGenericControl = Me.__BuildControllblBedNo()
            parser.AddParsedSubObject(bedNoLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         &nbsp;" & vbCrLf & "         "))
            Dim dobLabel As HtmlGenericControl = Me.__BuildControllbldob()
            parser.AddParsedSubObject(dobLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         &nbsp;" & vbCrLf & "         "))
            Dim ageLabel As HtmlGenericControl = Me.__BuildControllblAge()
            parser.AddParsedSubObject(ageLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         "))
            Dim docCodeField As HtmlInputHidden = Me.__BuildControlhdnDocCode()
            parser.AddParsedSubObject(docCodeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     </div>" & vbCrLf & "      <iframe id=""CallingPageDiv1"" class=""LGBorder LGShadow"" style=""display: none""></iframe>" & vbCrLf & "     "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As dischargesummary_dsconsult_aspx)
            InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim head As HtmlHead = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body onbeforeunload=""return UnloadUser()"">" & vbCrLf & "     "))
            Dim form As HtmlForm = Me.__BuildControlDsConsult()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 84534325
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
