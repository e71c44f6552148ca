Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Page class that assembles the business-hours screen's control tree in code, on top of
    ''' CRM_CRMBusinessHours, whose fields it fills. Implementing IRequiresSessionState gives each
    ''' request read and write access to session state. FrameworkInitialize builds the tree. The
    ''' master page's placeholders receive the two Content templates. UpdatePanel2's template holds
    ''' the list area and the hidden entry form. The Repeater's item template renders one table row
    ''' per bound day.
    ''' </summary>
    Public Class crm_crmbusinesshours_aspx
        Inherits Global.CRM_CRMBusinessHours
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set by the first constructor run. Every later instance in the same application domain
        ''' skips the resource read and the dependency list and reuses the two shared values below.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Handle to the page's string resource. CreateResourceBasedLiteralControl cuts static
        ''' markup from it by offset and length, so it has to be handed to SetStringResourcePointer
        ''' before the tree is built.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped list of the files this page depends on. FrameworkInitialize registers it on
        ''' every instance, and it is only ever filled once, in the first constructor.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' The virtual path is set on every instance, before the one-time block, so each page
            ' object knows its own location even when the shared values already exist.
            Me.AppRelativeVirtualPath = "~/CRM/CRMBusinessHours.aspx"
            ' Only the first construction fills the shared fields. The flag is set last, after
            ' both the resource and the dependency list exist.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' New String(7) allocates eight slots, indices 0 through 7, matching the eight
                ' paths below. Adding a dependency means raising this bound as well as adding an
                ' assignment.
                Dim dependencies As String() = New String(7) {}
                dependencies(0) = "~/CRM/CRMBusinessHours.aspx"
                dependencies(1) = "~/CRM/CRMHome.master"
                dependencies(2) = "~/CRM/CRMHome.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/CRM/CRMBusinessHours.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False stops the framework from wiring Page_Load-style methods by name. Page
        ''' events then fire only for handlers hooked up explicitly, for example with Handles
        ''' clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As UpdateProgress = New UpdateProgress()
            Me.divLoadMessage = ctrl
            ctrl.TemplateControl = Me
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(AddressOf Me.__BuildControl__control2)
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnSlno() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnSlno = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnSlno"
            ctrl.Value = "0"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnEditDisp() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnEditDisp = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnEditDisp"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlinfodiv() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.infodiv = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "cssNoContent")
            ctrl.ID = "infodiv"
            ctrl.Visible = False
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 59px;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        No Data Found !" & vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimbtnback() As ImageButton
            Dim ctrl As ImageButton = New ImageButton()
            Me.imbtnback = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imbtnback"
            ctrl.ImageUrl = "~/CRM/img/MoveBack.png"
            ctrl.CssClass = "NewButton "
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnadd() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnadd = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnadd"
            ctrl.Value = "+New"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", " NewButton ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: pointer;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCRMIssueDtls() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.CRMIssueDtls = ctrl
            ctrl.ID = "CRMIssueDtls"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 450px; overflow: auto;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivBackground() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divBackground = ctrl
            ctrl.ID = "divBackground"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "BGDiv")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; height: 680px; margin-top: -48%;")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivTitle() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divTitle = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "crmtitle CRMColor")
            ctrl.ID = "divTitle"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                Business Hours" & vbCrLf & "                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtName() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtName = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            ctrl.ID = "txtName"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            ctrl.MaxLength = 50
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkActive() As HtmlInputCheckBox
            Dim ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkActive = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkActive"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlGenericControl
            ' The label has no page field, so server code cannot reach it by member name. Its
            ' "for" attribute is the literal text "chkActive".
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            CType(ctrl, IAttributeAccessor).SetAttribute("for", "chkActive")
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Active"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDesc() As HtmlTextArea
            Dim ctrl As HtmlTextArea = New HtmlTextArea()
            Me.txtDesc = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%;")
            ctrl.ID = "txtDesc"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "250")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim ctrl As ListItem = New ListItem()
            ctrl.Value = "ALL"
            ctrl.Text = "24 hrs x 7 days"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim ctrl As ListItem = New ListItem()
            ctrl.Value = "SLD"
            ctrl.Text = "Select working days/hours"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As ListItemCollection)
            Dim allItem As ListItem = Me.__BuildControl__control6()
            __ctrl.Add(allItem)
            Dim selectedItem As ListItem = Me.__BuildControl__control7()
            __ctrl.Add(selectedItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdblType() As RadioButtonList
            Dim ctrl As RadioButtonList = New RadioButtonList()
            Me.rdblType = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "rdblType"
            ctrl.AutoPostBack = True
            Me.__BuildControl__control5(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 449, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As CheckBox
            ' Template children get TemplateControl = Me so skins and relative paths resolve
            ' against this page. chkCheckDay has no page field because one is created per row;
            ' code reaches it through its RepeaterItem.
            Dim ctrl As CheckBox = New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkCheckDay"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As DataBoundLiteralControl
            ' DataBoundLiteralControl(2, 1) holds two static strings and one bound string, written
            ' as static 0, bound 0, static 1. With a Days value of "Monday", the output is the
            ' closing cell and opening cell markup, then "Monday", then whitespace.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td style=""width: 10%;"">" & vbCrLf & "                                                                ")
            ctrl.SetStaticString(1, vbCrLf & "                                                                ")
            ' The handler supplies the bound string only during data binding. Rows rebuilt on a
            ' postback without rebinding keep the text saved in view state.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control11
            Return ctrl
        End Function

        ''' <summary>
        ''' Container.DataItem is typed Object, so ("Days") is a late-bound default-property lookup,
        ''' which works for rows with a string indexer such as DataRowView. A DBNull or Nothing
        ''' value becomes an empty string, while a missing column fails here at bind time.
        ''' </summary>
        Public Sub __DataBind__control11(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(Container.DataItem("Days"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDays"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control12
            Return ctrl
        End Function

        ''' <summary>
        ''' Same conversion rules as the Days literal: DBNull or Nothing becomes "". The value is
        ''' set on the input itself, so it is posted back with the row.
        ''' </summary>
        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
            Dim dataBindingExpressionBuilderTarget As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(dataBindingExpressionBuilderTarget.BindingContainer, RepeaterItem)
            dataBindingExpressionBuilderTarget.Value = Convert.ToString(Container.DataItem("BDC_DAY"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlFromTime"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 95%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim ctrl As ListItem = New ListItem()
            ctrl.Text = "AM"
            ctrl.Value = "AM"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim ctrl As ListItem = New ListItem()
            ctrl.Text = "PM"
            ctrl.Value = "PM"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As ListItemCollection)
            Dim amItem As ListItem = Me.__BuildControl__control16()
            __ctrl.Add(amItem)
            Dim pmItem As ListItem = Me.__BuildControl__control17()
            __ctrl.Add(pmItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlFromAM"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 80%;")
            Me.__BuildControl__control15(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlToTime"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 95%;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As ListItem
            Dim ctrl As ListItem = New ListItem()
            ctrl.Text = "AM"
            ctrl.Value = "AM"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As ListItem
            Dim ctrl As ListItem = New ListItem()
            ctrl.Text = "PM"
            ctrl.Value = "PM"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As ListItemCollection)
            Dim amItem As ListItem = Me.__BuildControl__control21()
            __ctrl.Add(amItem)
            Dim pmItem As ListItem = Me.__BuildControl__control22()
            __ctrl.Add(pmItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlToAM"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 80%;")
            Me.__BuildControl__control20(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As Label
            Dim ctrl As Label = New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblDuration"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim checkDay As CheckBox
            Dim daysLiteral As DataBoundLiteralControl
            Dim daysField As HtmlInputHidden
            Dim fromTime, fromAM, toTime, toAM As DropDownList
            Dim duration As Label
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        <tr>" & vbCrLf & "                                                            <td style=""width: 5%"">" & vbCrLf & "                                                                "))
            checkDay = Me.__BuildControl__control10()
            parser.AddParsedSubObject(checkDay)
            daysLiteral = Me.__BuildControl__control11()
            parser.AddParsedSubObject(daysLiteral)
            daysField = Me.__BuildControl__control12()
            parser.AddParsedSubObject(daysField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td style=""width: 10%; padding-left: 10px;"">" & vbCrLf & "                                                                "))
            fromTime = Me.__BuildControl__control13()
            parser.AddParsedSubObject(fromTime)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td style=""width: 10%; padding-left: 10px;"">" & vbCrLf & "                                                                "))
            fromAM = Me.__BuildControl__control14()
            parser.AddParsedSubObject(fromAM)
            ' Middle resource slice: offset 449, length 449, placed between the AM/PM list and
            ' ddlToTime. It ends at 449 + 449 = 898, where AddDiv's first slice starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(449, 449, True))
            toTime = Me.__BuildControl__control18()
            parser.AddParsedSubObject(toTime)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td style=""width: 10%; padding-left: 10px;"">" & vbCrLf & "                                                                "))
            toAM = Me.__BuildControl__control19()
            parser.AddParsedSubObject(toAM)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                            <td style=""width: 10%; padding-left: 10px;"">" & vbCrLf & "                                                                "))
            duration = Me.__BuildControl__control23()
            parser.AddParsedSubObject(duration)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </td>" & vbCrLf & "                                                        </tr>" & vbCrLf & "                                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </table>" & vbCrLf & "                                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptDays() As Repeater
            Dim ctrl As Repeater = New Repeater()
            Me.rptDays = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(AddressOf Me.__BuildControl__control8)
            ctrl.ItemTemplate = New CompiledTemplateBuilder(AddressOf Me.__BuildControl__control9)
            ctrl.FooterTemplate = New CompiledTemplateBuilder(AddressOf Me.__BuildControl__control24)
            ctrl.ID = "rptDays"
            ctrl.Visible = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivSelDays() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divSelDays = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; margin-left: 13%;")
            ctrl.ID = "divSelDays"
            Dim daysRepeater As Repeater
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            daysRepeater = Me.__BuildControlrptDays()
            parser.AddParsedSubObject(daysRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As Button
            Dim ctrl As Button = New Button()
            Me.btnSave = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnSave"
            ctrl.CssClass = "NewButton"
            ctrl.Text = " Save "
            ctrl.ToolTip = "Save"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 5px; width: 60px;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtClose() As Button
            Dim ctrl As Button = New Button()
            Me.btClose = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btClose"
            ctrl.CssClass = "NewButton"
            ctrl.Text = "Close"
            ctrl.ToolTip = "Close"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-right: 16%; width: 60px; cursor: pointer;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlAddDiv() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.AddDiv = ctrl
            ctrl.ID = "AddDiv"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder EntryDiv")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 27%; width: 46%; height: 174px; min-height: 72%; overflow-y: auto; margin-top: -44%; display: none")
            Dim titleDiv As HtmlGenericControl
            Dim nameText As HtmlInputText
            Dim activeCheck As HtmlInputCheckBox
            Dim activeLabel As HtmlGenericControl
            Dim descText As HtmlTextArea
            Dim typeList As RadioButtonList
            Dim selDaysDiv As HtmlGenericControl
            Dim saveButton, closeButton As Button
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(898, 424, True))
            titleDiv = Me.__BuildControldivTitle()
            parser.AddParsedSubObject(titleDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1322, 416, True))
            nameText = Me.__BuildControltxtName()
            parser.AddParsedSubObject(nameText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style="""">" & vbCrLf & "                                            "))
            activeCheck = Me.__BuildControlchkActive()
            parser.AddParsedSubObject(activeCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            activeLabel = Me.__BuildControl__control4()
            parser.AddParsedSubObject(activeLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1738, 316, True))
            descText = Me.__BuildControltxtDesc()
            parser.AddParsedSubObject(descText)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2054, 279, True))
            typeList = Me.__BuildControlrdblType()
            parser.AddParsedSubObject(typeList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td colspan=""3"">" & vbCrLf & "                                            "))
            selDaysDiv = Me.__BuildControldivSelDays()
            parser.AddParsedSubObject(selDaysDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2333, 439, True))
            saveButton = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            closeButton = Me.__BuildControlbtClose()
            parser.AddParsedSubObject(closeButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            </div>" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivContent() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divContent = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divContent"
            Dim slnoField As HtmlInputHidden
            Dim editDispButton As HtmlInputButton
            Dim infoDivCtrl As HtmlGenericControl
            Dim backButton As ImageButton
            Dim addButton As HtmlInputButton
            Dim issueDetailsDiv, backgroundDiv, entryDiv As HtmlGenericControl
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            slnoField = Me.__BuildControlhdnSlno()
            parser.AddParsedSubObject(slnoField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            editDispButton = Me.__BuildControlbtnEditDisp()
            parser.AddParsedSubObject(editDispButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            infoDivCtrl = Me.__BuildControlinfodiv()
            parser.AddParsedSubObject(infoDivCtrl)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2772, 558, True))
            backButton = Me.__BuildControlimbtnback()
            parser.AddParsedSubObject(backButton)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "                                                <td style=""width: 5%;"">" & vbCrLf & "                                                    "))
            addButton = Me.__BuildControlbtnadd()
            parser.AddParsedSubObject(addButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3330, 458, True))
            issueDetailsDiv = Me.__BuildControlCRMIssueDtls()
            parser.AddParsedSubObject(issueDetailsDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            backgroundDiv = Me.__BuildControldivBackground()
            parser.AddParsedSubObject(backgroundDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            entryDiv = Me.__BuildControlAddDiv()
            parser.AddParsedSubObject(entryDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim contentDiv As HtmlGenericControl
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class="" LGShadow "" style=""margin-top: 20px; height: 525px; width: 100%;"">" & vbCrLf & "                "))
            contentDiv = Me.__BuildControldivContent()
            parser.AddParsedSubObject(contentDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As AsyncPostBackTrigger
            Dim ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            ctrl.ControlID = "btnEditDisp"
            ctrl.EventName = "ServerClick"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As AsyncPostBackTrigger
            Dim ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            ctrl.ControlID = "btnSave"
            ctrl.EventName = "Click"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim editTrigger As AsyncPostBackTrigger = Me.__BuildControl__control26()
            __ctrl.Add(editTrigger)
            Dim saveTrigger As AsyncPostBackTrigger = Me.__BuildControl__control27()
            __ctrl.Add(saveTrigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(AddressOf Me.__BuildControl__control3)
            ctrl.ID = "UpdatePanel2"
            Me.__BuildControl__control25(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3788, 3536, True))
            progress = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            panel = Me.__BuildControlUpdatePanel2()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As crm_crmbusinesshours_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/CRM/CRMHome.master"
            Me.InitializeCulture()
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(AddressOf Me.__BuildControlContent1))
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(AddressOf Me.__BuildControlContent2))
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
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
            Return 1394985383
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
