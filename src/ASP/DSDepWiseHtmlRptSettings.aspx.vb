' Builds, entirely in code, a settings page that lists department rows in a table and lets each
' row's HTML file name be edited and saved. FrameworkInitialize points the page at the shared
' string resource and then calls __BuildControlTree, which nests head, form, script manager,
' update panel, repeater and button in render order. The repeater's item template creates one
' table row per data item, and each row's controls get their values in DataBinding handlers that
' read named columns from the bound RepeaterItem. The constructor fills the shared fields once,
' and later instances reuse them, so that must happen before FrameworkInitialize runs on any page.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class dischargesummary_dsdepwisehtmlrptsettings_aspx
        Inherits DischargeSummary_DSDepWiseHtmlRptSettings

        ''' <summary>
        ''' Shared by every instance of the page, so the resource read and the dependency list below
        ''' are built on the first construction and reused by all later instances.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the static markup that CreateResourceBasedLiteralControl slices by offset and
        ''' length; FrameworkInitialize must install it as the resource pointer before any slice is
        ''' taken.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup and code files; it is added to each request's dependencies in
        ''' FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on each instance, outside the one-time block, because every page object needs
            ' its own virtual path while the shared fields are filled only once.
            Me.AppRelativeVirtualPath = "~/DischargeSummary/DSDepWiseHtmlRptSettings.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 1 gives two elements, one for the markup file and one for its
                ' code file.
                Dim dependencies(1) As String
                dependencies(0) = "~/DischargeSummary/DSDepWiseHtmlRptSettings.aspx"
                dependencies(1) = "~/DischargeSummary/DSDepWiseHtmlRptSettings.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds and is assigned again on every construction,
            ' not only the first.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means handlers named by convention, such as Page_Load, are not wired up
        ''' automatically; any page event handling has to be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/NSStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlTitle
            ' The title is created empty; any text has to be set at run time, for example through
            ' Page.Title.
            Dim title As New HtmlTitle()
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim headControl As New HtmlHead("head")
            Dim cssPatientRecord As HtmlLink = __BuildControl__control3()
            Dim cssNs As HtmlLink
            Dim cssEmr As HtmlLink
            Dim cssJqueryUi As HtmlLink
            Dim title As HtmlTitle
            ' AddParsedSubObject appends children in call order, which is also render order: four
            ' stylesheet links, a resource slice, the title, then a second slice.
            Dim parser As IParserAccessor = headControl
            parser.AddParsedSubObject(cssPatientRecord)
            cssNs = __BuildControl__control4()
            parser.AddParsedSubObject(cssNs)
            cssEmr = __BuildControl__control5()
            parser.AddParsedSubObject(cssEmr)
            cssJqueryUi = __BuildControl__control6()
            parser.AddParsedSubObject(cssJqueryUi)
            ' The slices are consecutive: 0 with length 437 ends at 437, where the next slice
            ' starts, and 437 plus 1206 ends at 1643, where the header template's slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 437, True))
            title = __BuildControl__control7()
            parser.AddParsedSubObject(title)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(437, 1206, True))
            Return headControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ' Assigning the inherited field lets page code reach this control by name after the
            ' tree is built.
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The header is a single resource slice from 1643 with length 1209, ending at 2852,
            ' where the form's slice picks up.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1643, 1209, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As DataBoundLiteralControl
            ' Three static strings alternate with two bound ones, rendering static0, row number,
            ' static1, department description, static2; this opens the row and its first two
            ' cells.
            Dim literal As New DataBoundLiteralControl(3, 2)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                        <tr class=""TableData"">" & vbCrLf & "                            <td align=""center"">" & vbCrLf & "                                ")
            literal.SetStaticString(1, vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                ")
            literal.SetStaticString(2, vbCrLf & "                                ")
            ' The bound slots stay empty until the repeater binds the item and raises DataBinding,
            ' which calls the handler below.
            AddHandler literal.DataBinding, AddressOf __DataBind__control11
            Return literal
        End Function

        Public Sub __DataBind__control11(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' The cast only works while the control sits inside a RepeaterItem, so this literal
            ' must stay in the item template.
            container = CType(literal.BindingContainer, RepeaterItem)
            ' ItemIndex is zero-based, so adding 1 numbers the rows from 1; the third item shows
            ' 3.
            literal.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
            ' The DataItem lookup by column name is late bound, so the data item must accept a
            ' string indexer; Convert.ToString turns DBNull or Nothing into an empty string.
            literal.SetDataBoundString(1, Convert.ToString(container.DataItem("dpc_Desc"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Every row reuses this ID, but RepeaterItem is a naming container, so each rendered
            ' ID gets a per-row prefix and the IDs stay distinct.
            hidden.ID = "hiddeptdesc"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control12
            Return hidden
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Stores the same department description the literal shows, in a form field that
            ' travels with a postback, unlike the literal text.
            hidden.Value = Convert.ToString(container.DataItem("dpc_Desc"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hiddepcode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control13
            Return hidden
        End Function

        Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Holds the row's department code, which is never displayed, next to its description.
            hidden.Value = Convert.ToString(container.DataItem("dp_code"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            ' Two static strings around one bound slot: close the department cell, open the
            ' speciality cell, show the speciality description.
            Dim literal As New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                            </td>" & vbCrLf & "                              <td>" & vbCrLf & "                                ")
            literal.SetStaticString(1, vbCrLf & "                                ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control14
            Return literal
        End Function

        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(literal.BindingContainer, RepeaterItem)
            ' Same column as the hidden field below, so the speciality is both shown and posted
            ' back.
            literal.SetDataBoundString(0, Convert.ToString(container.DataItem("spc_desc"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSpeciality"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control15
            Return hidden
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Hidden copy of the displayed speciality description for postback.
            hidden.Value = Convert.ToString(container.DataItem("spc_desc"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSpCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control16
            Return hidden
        End Function

        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Hidden speciality code that matches the description shown in the same cell.
            hidden.Value = Convert.ToString(container.DataItem("sp_code"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputText
            Dim textBox As New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtHtmlFileName"
            CType(textBox, IAttributeAccessor).SetAttribute("pasteable", "true")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 75%;" & vbCrLf & "                                    height: 12px;")
            ' MaxLength caps typing in the browser at 75 characters; the custom pasteable
            ' attribute is rendered exactly as given.
            textBox.MaxLength = 75
            AddHandler textBox.DataBinding, AddressOf __DataBinding__control17
            Return textBox
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim textBox As HtmlInputText = CType(sender, HtmlInputText)
            container = CType(textBox.BindingContainer, RepeaterItem)
            ' The only editable value in a row; it starts as the stored HTML file name for that
            ' row's data item.
            textBox.Value = Convert.ToString(container.DataItem("DDC_HTMLFILENAME"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidRptfilename"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control18
            Return hidden
        End Function

        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Hidden report file name kept beside the editable HTML file name in the same cell.
            hidden.Value = Convert.ToString(container.DataItem("DDC_RPTFILENAME"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            ' One row is four cells: row number, department with hidden description and code,
            ' speciality with hidden description and code, and the file-name box with the hidden
            ' report name. The plain literals close and open the cells between the bound controls.
            Dim rowStart As DataBoundLiteralControl = __BuildControl__control11()
            Dim deptDesc As HtmlInputHidden
            Dim deptCode As HtmlInputHidden
            Dim specialityLiteral As DataBoundLiteralControl
            Dim speciality As HtmlInputHidden
            Dim specialityCode As HtmlInputHidden
            Dim htmlFileName As HtmlInputText
            Dim rptFileName As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(rowStart)
            deptDesc = __BuildControl__control12()
            parser.AddParsedSubObject(deptDesc)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            deptCode = __BuildControl__control13()
            parser.AddParsedSubObject(deptCode)
            specialityLiteral = __BuildControl__control14()
            parser.AddParsedSubObject(specialityLiteral)
            speciality = __BuildControl__control15()
            parser.AddParsedSubObject(speciality)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            specialityCode = __BuildControl__control16()
            parser.AddParsedSubObject(specialityCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            htmlFileName = __BuildControl__control17()
            parser.AddParsedSubObject(htmlFileName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                     "))
            rptFileName = __BuildControl__control18()
            parser.AddParsedSubObject(rptFileName)
            ' Closes the last cell and the row that the first literal opened, so every item yields
            ' one complete tr.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' Rows never open the table, and this footer closes tbody and table, so the markup
            ' that opens them has to render earlier in the repeater.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </tbody> </table>" & vbCrLf & "                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptDepHtmlRpt() As Repeater
            Dim repeater As New Repeater()
            ' Stores the repeater in the inherited field so it can be data-bound by name.
            rptDepHtmlRpt = repeater
            repeater.TemplateControl = Me
            ' CompiledTemplateBuilder calls the build method each time a template is instantiated:
            ' the header and footer once each, the item template once per data item.
            repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control19))
            repeater.ID = "rptDepHtmlRpt"
            Return repeater
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnSave = button
            button.TemplateControl = Me
            ' With type button it does not submit the form on its own, and no server click handler
            ' is attached here.
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnSave"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = "Save"
            CType(button, IAttributeAccessor).SetAttribute("style", "right: 4%; width: 10%; margin-top: 7px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim repeater As Repeater
            Dim button As HtmlInputButton
            Dim parser As IParserAccessor = __ctrl
            ' Wraps the repeater in a scrollable div so long row lists scroll vertically.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divDepRpt"" style=""margin-top: 3%; overflow-y: auto;"">" & vbCrLf & "                "))
            repeater = __BuildControlrptDepHtmlRpt()
            parser.AddParsedSubObject(repeater)
            ' Holds the buttons in a bar fixed to the bottom of the window, outside the scrolling
            ' div.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            <div id=""divButtons"" class=""LGBorder LGShadow"" style=""position: fixed; bottom: -4px;" & vbCrLf & "                left: 0px; background-color: #f1f1f1; width: 100%; padding: 10px; text-align: right;"">" & vbCrLf & "                "))
            button = __BuildControlbtnSave()
            parser.AddParsedSubObject(button)
            ' Close is plain markup rather than a server control, so the server never sees it as a
            ' control.
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "                <button id=""btnSettingClose"" class=""NewButton"" style=""right: 4%; width: 10%; margin-top: 7px;"">Close</button>" & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel3() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel3 = panel
            ' Its content, the repeater and buttons, is built through the template and can be
            ' refreshed by partial postbacks.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
            panel.ID = "UpdatePanel3"
            ' Mono's UpdatePanel takes no attributes, so the style is set only where the panel does.
            If TypeOf panel Is IAttributeAccessor Then CType(panel, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = form
            ' Status message rendered with display none, so it stays invisible until client code
            ' shows it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divLoadStatus1"" class=""divLoadStatus"" style=""display: none; top: 40px"">" & vbCrLf & "        Refreshing...." & vbCrLf & "    </div>" & vbCrLf & "    "))
            manager = __BuildControlScriptManager1()
            ' The ScriptManager is added before the UpdatePanel because an UpdatePanel needs a
            ' ScriptManager on the page.
            parser.AddParsedSubObject(manager)
            ' Offset 2852 with length 472 continues straight after the header template's slice,
            ' which ended at 2852.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2852, 472, True))
            panel = __BuildControlUpdatePanel3()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As dischargesummary_dsdepwisehtmlrptsettings_aspx)
            ' Runs before any control is created, so culture settings apply while the tree is
            ' built and bound.
            Me.InitializeCulture()
            Dim headControl As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            ' Emits the XHTML doctype and opening html tag as literal text ahead of the head
            ' control.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = __BuildControl__control2()
            parser.AddParsedSubObject(headControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            ' Closes body and html after the form, so the page's markup is complete.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must come before building the tree, since every CreateResourceBasedLiteralControl
            ' call reads from this pointer, starting at offset 0.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Ties the request to the markup and code files, so a change to either invalidates the
            ' page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so form, query string and cookie values are checked
            ' when they are first read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed value, so every instance reports the same type hash.
            Return -351304357
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Passes the request to the base class unchanged, which runs the whole page lifecycle,
            ' including FrameworkInitialize.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
