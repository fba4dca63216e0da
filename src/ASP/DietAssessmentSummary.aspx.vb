' Serves the diet assessment summary page by building a fixed set of server controls and streaming
' the page's markup and script around them. The first instance loads a shared string resource and
' the file dependency list, and every later instance reuses them. FrameworkInitialize builds
' fourteen child controls in a set order and hands all rendering to one method. That method writes
' static text in chunks from the resource, request values encoded for JavaScript strings, and each
' child control picked by its index. The client script uses those values to pick an outpatient or
' inpatient visit and to build the print preview and diet summary request URLs.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class dietary_dietassessmentsummary_aspx
        Inherits Global.Dietary_DietAssessmentSummary
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared flag that lets only the first constructed instance load the string resource and
        ''' dependency list; later instances skip that block and reuse the shared fields.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's UTF-8 string resource, which FrameworkInitialize passes to
        ''' SetStringResourcePointer so the resource-based writes and literals can read from it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the .aspx and .aspx.vb paths, built once and added to each request's
        ''' file dependencies in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Set before ReadStringResource, which runs in the same constructor a few lines later.
            Me.AppRelativeVirtualPath = "~/Dietary/DietAssessmentSummary.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Dim x(1) in Visual Basic gives two slots, indexes 0 and 1, one for each file
                ' path.
                Dim dependencies(1) As String
                dependencies(0) = "~/Dietary/DietAssessmentSummary.aspx"
                dependencies(1) = "~/Dietary/DietAssessmentSummary.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Runs on every construction, not only the first, so each request gets this script
            ' timeout.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False switches off binding of page event handlers by method name, so a method
        ''' named Page_Load is not called unless something attaches it explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspnDate() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            ' The field is assigned the same instance that is returned and added to the tree, so
            ' code using spnDate reaches the rendered control; every builder below follows this
            ' pattern.
            Me.spnDate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color:white;")
            __ctrl.ID = "spnDate"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspnDocCaption() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnDocCaption = __ctrl
            __ctrl.ID = "spnDocCaption"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color: #E0E0E0;font-weight: normal;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The caption text becomes the span's only child, so it renders inside the span's
            ' tags.
            __parser.AddParsedSubObject(New LiteralControl("Doctor :"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlspnDoctor() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.spnDoctor = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color: white;")
            __ctrl.ID = "spnDoctor"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnHospitalHead() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.SpnHospitalHead = __ctrl
            __ctrl.ID = "SpnHospitalHead"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-size: 12px;color: #E0E0E0;font-weight: normal;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Hospital/Clinic:"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnHospital() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.SpnHospital = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 5px; color: white; font-size: 12px;")
            __ctrl.ID = "SpnHospital"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivViewVisitDates() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divViewVisitDates = __ctrl
            __ctrl.ID = "divViewVisitDates"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "overflow-y: auto; position: absolute;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The whitespace literal is the div's only initial child; rows are expected to be
            ' added elsewhere.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidDietFDate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidDietFDate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidDietFDate"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidDietTDate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidDietTDate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidDietTDate"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidOpnKey() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidOpnKey = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidOpnKey"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPrintRights() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnPrintRights = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnPrintRights"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivToolHead() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divToolHead = __ctrl
            __ctrl.ID = "divToolHead"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: 22px; margin-top: 8px; box-shadow: 1px 1px 1px 0px #d6d2d2;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Uses bytes 0 to 317 of the string resource as the div's content; the render method
            ' starts its own reads at offset 318, so the two ranges never overlap.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 318, True))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivAllergy() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divAllergy = __ctrl
            __ctrl.ID = "divAllergy"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivDetails() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divDetails = __ctrl
            __ctrl.ID = "divDetails"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "overflow-y: auto; width: 100%; padding: 6px;" & vbCrLf & "            box-sizing: border-box; margin-top: 1px;")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnDocSelEnable() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDocSelEnable = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDocSelEnable"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds the fourteen children in a fixed order, giving indexes 0 to 13 (spnDate at 0
        ''' through hdnDocSelEnable at 13); the render method reads Controls by these indexes, so
        ''' adding, removing or reordering a builder here shifts every later index there.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As dietary_dietassessmentsummary_aspx)
            ' Culture is set before any control is built.
            Me.InitializeCulture()
            Dim dateSpan As HtmlGenericControl = Me.__BuildControlspnDate()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(dateSpan)
            Dim docCaptionSpan As HtmlGenericControl = Me.__BuildControlspnDocCaption()
            __parser.AddParsedSubObject(docCaptionSpan)
            Dim doctorSpan As HtmlGenericControl = Me.__BuildControlspnDoctor()
            __parser.AddParsedSubObject(doctorSpan)
            Dim hospitalHeadSpan As HtmlGenericControl = Me.__BuildControlSpnHospitalHead()
            __parser.AddParsedSubObject(hospitalHeadSpan)
            Dim hospitalSpan As HtmlGenericControl = Me.__BuildControlSpnHospital()
            __parser.AddParsedSubObject(hospitalSpan)
            Dim visitDatesDiv As HtmlGenericControl = Me.__BuildControldivViewVisitDates()
            __parser.AddParsedSubObject(visitDatesDiv)
            Dim dietFromDate As HtmlInputHidden = Me.__BuildControlhidDietFDate()
            __parser.AddParsedSubObject(dietFromDate)
            Dim dietToDate As HtmlInputHidden = Me.__BuildControlhidDietTDate()
            __parser.AddParsedSubObject(dietToDate)
            Dim opnKey As HtmlInputHidden = Me.__BuildControlhidOpnKey()
            __parser.AddParsedSubObject(opnKey)
            Dim printRights As HtmlInputHidden = Me.__BuildControlhdnPrintRights()
            __parser.AddParsedSubObject(printRights)
            Dim toolHeadDiv As HtmlGenericControl = Me.__BuildControldivToolHead()
            __parser.AddParsedSubObject(toolHeadDiv)
            Dim allergyDiv As HtmlGenericControl = Me.__BuildControldivAllergy()
            __parser.AddParsedSubObject(allergyDiv)
            Dim detailsDiv As HtmlGenericControl = Me.__BuildControldivDetails()
            __parser.AddParsedSubObject(detailsDiv)
            Dim docSelEnable As HtmlInputHidden = Me.__BuildControlhdnDocSelEnable()
            __parser.AddParsedSubObject(docSelEnable)
            ' Replaces the default child rendering, so the children appear only at the points
            ' where __Render__control1 calls RenderControl on them.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole response in one pass. Each WriteUTF8ResourceString call gives an offset
        ''' and a length into the shared resource, and the chunks follow each other exactly: 318
        ''' plus 3934 is 4252, 4252 plus 282 is 4534, and so on up to 18609 plus 321, which is
        ''' 18930. Changing any length means shifting every later offset to match.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 318, 3934, True)
            ' Each request value is written through JavaScriptStringEncode because it lands inside
            ' a single-quoted script literal. An absent parameter comes back as Nothing, which
            ' encodes to an empty string and so yields ''.
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Cmodule")))
            ' Closes the comparison of Cmodule with "DtAppr": a match shows #DivRightCloseButton
            ' and any other value, an empty one included, hides it.
            __w.Write("' == ""DtAppr"") {" & vbCrLf & "                $(""#DivRightCloseButton"").show();" & vbCrLf & vbCrLf & "            }" & vbCrLf & "            else" & vbCrLf & "            {" & vbCrLf & "                $(""#DivRightCloseButton"").hide();" & vbCrLf & vbCrLf & "            }" & vbCrLf & "            if ('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("CallFrom")))
            Me.WriteUTF8ResourceString(__w, 4252, 282, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("DoCode")))
            __w.Write("';" & vbCrLf & "            if ('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("OPIP")))
            Me.WriteUTF8ResourceString(__w, 4534, 4226, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("pt_no")))
            Me.WriteUTF8ResourceString(__w, 8760, 2277, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitNo")))
            ' VisitNo decides the visit type. For VisitNo=V12 the test is 'V12' != '', which is
            ' true, so VstIpNo becomes V12, VstDate takes VisitDate and OpIp is "OP". With VisitNo
            ' missing, '' != '' is false and the else branch uses IpNo and AdmitDate with "IP".
            __w.Write("' != '') {" & vbCrLf & vbCrLf & "                    VstIpNo = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitNo")))
            __w.Write("';" & vbCrLf & "                    VstDate = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitDate")))
            __w.Write("';" & vbCrLf & "                    OpIp = ""OP"";" & vbCrLf & "                }" & vbCrLf & "                else {" & vbCrLf & vbCrLf & "                    VstIpNo = '")
            ' IpNo and AdmitDate are written here even when VisitNo is set; the script's if/else
            ' picks which pair is used.
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("IpNo")))
            __w.Write("';" & vbCrLf & "                    VstDate = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("AdmitDate")))
            ' Sets the src of #divTreatmentprint in the parent window to the print preview, so it
            ' works only when this page is loaded inside a frame whose parent has jQuery and that
            ' element.
            __w.Write("';" & vbCrLf & "                    OpIp = ""IP"";" & vbCrLf & "                }" & vbCrLf & "                window.parent.$(""#divTreatmentprint"").attr(""src"", '../Dietary/DTPrintPreview.aspx?Page=DTASSESSMENTSUMMARY&type=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("type")))
            __w.Write("' + '&Pt_No=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("pt_no")))
            ' VstIpNo and VstDate are script variables here, not request values, so the URL gets
            ' whichever pair the branch above chose.
            __w.Write("' + '&VisitIPNo=' + VstIpNo + '&VisitDate=' + VstDate + '&DoCode=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 11037, 846, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitNo")))
            __w.Write("' + '&VisitDate=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitDate")))
            __w.Write("' + '&docode=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("docode")))
            __w.Write("';" & vbCrLf & "                var Dynurl = $(this).attr(""data-url"") + '&docode=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("docode")))
            Me.WriteUTF8ResourceString(__w, 11883, 2400, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("pt_no")))
            Me.WriteUTF8ResourceString(__w, 14283, 1016, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitNo")))
            ' A second copy of the same visit test for the diet summary request, using the same
            ' request values as the first one, so both copies pick the same branch.
            __w.Write("' != '') {" & vbCrLf & vbCrLf & "                VstIpNo = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitNo")))
            __w.Write("';" & vbCrLf & "                VstDate = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("VisitDate")))
            __w.Write("';" & vbCrLf & "                OpIp = ""OP"";" & vbCrLf & "            }" & vbCrLf & "            else {" & vbCrLf & vbCrLf & "                VstIpNo = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("IpNo")))
            __w.Write("';" & vbCrLf & "                VstDate = '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("AdmitDate")))
            ' RequestUrl carries VISITIPNO and OPIP from the branch above and pt_no from the
            ' request.
            __w.Write("';" & vbCrLf & "                OpIp = ""IP"";" & vbCrLf & "            }" & vbCrLf & "          " & vbCrLf & vbCrLf & "            var RequestUrl = ""../AjaxRequest.aspx?ReqType=DT-LoaddietSummary&VISITIPNO="" + VstIpNo + ""&OPIP="" + OpIp + ""&pt_no="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("pt_no")))
            Me.WriteUTF8ResourceString(__w, 15299, 2369, True)
            ' Index 0 is spnDate, written right after the resource chunk and followed by one space
            ' before the caption and doctor spans at 1 and 2.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(" ")
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(4).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 17668, 941, True)
            ' Indexes 5 to 9 are the visit-dates div and the four hidden inputs, each followed by
            ' a line break and indentation.
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & "            ")
            parameterContainer.Controls(6).RenderControl(__w)
            __w.Write(vbCrLf & "            ")
            parameterContainer.Controls(7).RenderControl(__w)
            __w.Write(vbCrLf & "            ")
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write(vbCrLf & "            ")
            parameterContainer.Controls(9).RenderControl(__w)
            ' This written literal closes a div that was opened earlier in the resource text, so
            ' the hidden inputs above sit inside that element.
            __w.Write(vbCrLf & "        </div>" & vbCrLf & "        ")
            ' Index 10 is divToolHead, whose content came from the first 318 bytes of the
            ' resource.
            parameterContainer.Controls(10).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 18609, 321, True)
            parameterContainer.Controls(11).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(12).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(13).RenderControl(__w)
            ' Closes the dashboard div, the form, the body and the html element, so every earlier
            ' chunk has to leave those elements open.
            __w.Write(vbCrLf & "    </div>" & vbCrLf & "    <!-- End Dashboard -->" & vbCrLf & "    </form>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the control tree is built, because
            ' divToolHead's literal reads from the resource while it is being built.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for the request's value collections. Values are checked
            ' when they are read, which here happens during rendering.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Fixed hash value that the platform checks against the compiled page type; it has no
            ' meaning of its own in this code.
            Return -1414859470
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace

Namespace __ASP

    ''' <summary>
    ''' Creates the page object with a direct constructor call.
    ''' </summary>
    Friend Class FastObjectFactory_app_web_dietassessmentsummary_aspx_ee933f07

        ''' <summary>
        ''' The private constructor keeps this class from being instantiated; only its shared method
        ''' is used.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns a fresh page instance on each call, so per-request state is never shared between
        ''' calls; only the page's Shared fields carry over.
        ''' </summary>
        Public Shared Function Create_ASP_dietary_dietassessmentsummary_aspx() As Object
            Return New Global.ASP.dietary_dietassessmentsummary_aspx()
        End Function

    End Class

End Namespace
