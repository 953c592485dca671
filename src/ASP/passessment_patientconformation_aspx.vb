' Builds and renders the PatientConformation page. The constructor loads a shared string resource
' and a file dependency list once. FrameworkInitialize then points the page at that resource and
' assembles the control tree, and rendering writes fixed markup slices with request values spliced
' between them. The tree is a leading doctype literal, a head with a title and four links, a body
' literal, and form1 holding one resource-backed literal. The head's render delegate emits its
' five children by index, so the child order built in __BuildControl__control2 must stay in step
' with it.
Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class passessment_patientconformation_aspx
        Inherits Global.PAssessment_PatientConformation

        ''' <summary>
        ''' Shared across all instances, so the resource read and the dependency wrapping run only
        ''' on the first construction; later pages reuse the stored objects.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/PAssessment/PatientConformation.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' The two slots are the markup file and its code-behind file, so a change to
                ' either is tracked as a dependency of this page.
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/PAssessment/PatientConformation.aspx"
                dependencies(1) = "~/PAssessment/PatientConformation.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Set on every construction, outside the one-time block; ScriptTimeout is measured in
            ' seconds.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means handlers such as Page_Load are not bound by name; they need
        ''' explicit Handles clauses to run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlTitle
            Dim title As New System.Web.UI.HtmlControls.HtmlTitle()
            Dim parser As System.Web.UI.IParserAccessor = title
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Patient Assessment"))
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As System.Web.UI.HtmlControls.HtmlLink
            Dim link As New System.Web.UI.HtmlControls.HtmlLink()
            link.Href = "css/style.css"
            CType(link, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As System.Web.UI.HtmlControls.HtmlLink
            Dim link As New System.Web.UI.HtmlControls.HtmlLink()
            CType(link, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As System.Web.UI.HtmlControls.HtmlLink
            Dim link As New System.Web.UI.HtmlControls.HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As System.Web.UI.HtmlControls.HtmlLink
            Dim link As New System.Web.UI.HtmlControls.HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, System.Web.UI.IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlHead
            Dim head As New System.Web.UI.HtmlControls.HtmlHead("head")
            Dim title As System.Web.UI.HtmlControls.HtmlTitle = __BuildControl__control3()
            Dim styleLink As System.Web.UI.HtmlControls.HtmlLink
            Dim iconLink As System.Web.UI.HtmlControls.HtmlLink
            Dim emrStyleLink As System.Web.UI.HtmlControls.HtmlLink
            Dim recordStyleLink As System.Web.UI.HtmlControls.HtmlLink
            Dim parser As System.Web.UI.IParserAccessor = head
            parser.AddParsedSubObject(title)
            styleLink = __BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            iconLink = __BuildControl__control5()
            parser.AddParsedSubObject(iconLink)
            emrStyleLink = __BuildControl__control6()
            parser.AddParsedSubObject(emrStyleLink)
            recordStyleLink = __BuildControl__control7()
            parser.AddParsedSubObject(recordStyleLink)
            ' Replaces the normal child rendering with __Render__control2, which renders the
            ' children itself and then adds script text after them.
            head.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf __Render__control2))
            Return head
        End Function

        Private Sub __Render__control2(__w As System.Web.UI.HtmlTextWriter, parameterContainer As System.Web.UI.Control)
            ' Indexes 0 to 4 are the title and the four links, in the order they were added in
            ' __BuildControl__control2; reordering there changes what each index renders.
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            parameterContainer.Controls(4).RenderControl(__w)
            ' The resource slices are consecutive: 0+276 ends at 276, 276+498 at 774, 774+403 at
            ' 1177 and 1177+1161 at 2338, and the form literal then runs from 2338 for 669
            ' characters to 3007. Changing the resource means updating every offset.
            Me.WriteUTF8ResourceString(__w, 0, 276, True)
            ' Request(...) searches the query string, form, cookies and server variables. A
            ' missing key gives Nothing, which JavaScriptStringEncode writes as an empty string,
            ' and the encoding escapes quotes and backslashes inside the single-quoted script
            ' literal.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Cmodule")))
            Me.WriteUTF8ResourceString(__w, 276, 498, True)
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Cmodule")))
            ' When Cmodule equals "WE", the script sends the parent window to
            ' DoctorAssessment.aspx. For example, Pt_No=12 and DoCode=D1 give
            ' ?Pt_No=12&Cmodule=WE&IpNo=&DoCode=D1, followed by the text of the next resource
            ' slice.
            __w.Write("' == ""WE"") {" & vbCrLf & "                    window.parent.location = ""DoctorAssessment.aspx?Pt_No="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
            __w.Write("' + ""&Cmodule="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Cmodule")))
            __w.Write("' + ""&IpNo=&DoCode="" + '")
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            Me.WriteUTF8ResourceString(__w, 774, 403, True)
            ' Pt_No is written a second time, into the script text between the slices at 774 and
            ' 1177.
            __w.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
            Me.WriteUTF8ResourceString(__w, 1177, 1161, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim form As New System.Web.UI.HtmlControls.HtmlForm()
            ' Stores the form in the page's form1 member so page code can reach it.
            Me.form1 = form
            form.ID = "form1"
            Dim parser As System.Web.UI.IParserAccessor = form
            ' All of the form's content is this single literal, taken from the resource at offset
            ' 2338 with length 669.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2338, 669, True))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As passessment_patientconformation_aspx)
            ' InitializeCulture runs before any control is created, so culture settings are in
            ' place while the tree is built.
            InitializeCulture()
            Dim head As System.Web.UI.HtmlControls.HtmlHead
            Dim form As System.Web.UI.HtmlControls.HtmlForm
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' Literals, the head and the form are added in document order, and this sequence is
            ' the page's output order.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html />" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' This must come before __BuildControlTree, because CreateResourceBasedLiteralControl
            ' reads through this pointer; offset 0 means every slice offset counts from the start
            ' of the resource.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Attaches the shared dependency list built in the constructor to this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for the Form, QueryString and Cookies collections. The
            ' check happens when they are accessed, including the Request(...) reads during
            ' rendering.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed constant rather than computing a hash on each call.
            Return -1647490197
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            ' Adds nothing to the base handling.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
