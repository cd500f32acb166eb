Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class fainterface_ipmarking_aspx
        Inherits Global.FA_IPMarking

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/FAInterface/IPMarking.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/FAInterface/IPMarking.aspx"
                dependencies(1) = "~/FAInterface/IPMarking.aspx.vb"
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

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As HtmlTitle = New HtmlTitle()
            Dim parser As IParserAccessor = CType(title, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("IP And OP Surgery Marking"))
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "css/FAIStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.min.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../jqueryui/css/listbox.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As HtmlHead = New HtmlHead("head")
            Dim title As HtmlTitle = Me.__BuildControl__control3()
            Dim styleLink As HtmlLink
            Dim patientLink As HtmlLink
            Dim faiLink As HtmlLink
            Dim jqueryUiLink As HtmlLink
            Dim listBoxLink As HtmlLink
            Dim paginationLink As HtmlLink
            Dim parser As IParserAccessor = CType(head, IParserAccessor)
            parser.AddParsedSubObject(title)
            styleLink = Me.__BuildControl__control4()
            parser.AddParsedSubObject(styleLink)
            patientLink = Me.__BuildControl__control5()
            parser.AddParsedSubObject(patientLink)
            faiLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(faiLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 349, True))
            jqueryUiLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(jqueryUiLink)
            listBoxLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(listBoxLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(349, 257, True))
            paginationLink = Me.__BuildControl__control9()
            parser.AddParsedSubObject(paginationLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(606, 13877, True))
            Return head
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As ScriptManager = New ScriptManager()
            Me.ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divNormalMessage"">" & vbCrLf & "                        Processing.. Please Wait..." & vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As UpdateProgress = New UpdateProgress()
            Me.divLoadMessage = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnMarkPending() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            Me.btnMarkPending = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnMarkPending"
            CType(button, IAttributeAccessor).SetAttribute("title", "Pending List")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewDashButton")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnMarked() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            Me.btnMarked = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnMarked"
            CType(button, IAttributeAccessor).SetAttribute("title", "Marked List")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewDashButton")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnTotal() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            Me.btnTotal = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnTotal"
            CType(button, IAttributeAccessor).SetAttribute("title", "Total List")
            CType(button, IAttributeAccessor).SetAttribute("class", "NewDashButton")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            Me.btnClear = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnClear"
            CType(button, IAttributeAccessor).SetAttribute("title", "Clear search[Esc]")
            CType(button, IAttributeAccessor).SetAttribute("class", "buttonClear")
            button.Value = "Clear Search"
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSearch() As HtmlInputText
            Dim textBox As HtmlInputText = New HtmlInputText()
            Me.txtSearch = textBox
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtSearch"
            CType(textBox, IAttributeAccessor).SetAttribute("title", "Search")
            CType(textBox, IAttributeAccessor).SetAttribute("class", "searchBox")
            CType(textBox, IAttributeAccessor).SetAttribute("placeholder", "Search")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnView() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            Me.btnView = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            CType(button, IAttributeAccessor).SetAttribute("style", "visibility: hidden")
            button.ID = "btnView"
            button.Value = "View"
            CType(button, IAttributeAccessor).SetAttribute("class", "")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As PagerSettings)
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As DataBoundLiteralControl
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                            ")
            literal.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control17
            Return literal
        End Function

        Public Sub __DataBind__control17(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.SetDataBoundString(0, Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control17()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control16), Nothing)
            field.HeaderText = "<b>Sl#</b>"
            field.HeaderStyle.CssClass = "grdHeader"
            field.HeaderStyle.Width = New Unit(5.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(5.0R, UnitType.Percentage)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As Label
            Dim categoryLabel As Label = New Label()
            categoryLabel.TemplateControl = Me
            categoryLabel.ApplyStyleSheetSkin(Me)
            categoryLabel.ID = "lblProcedureCategoryName"
            AddHandler categoryLabel.DataBinding, AddressOf Me.__DataBinding__control20
            Return categoryLabel
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.ToolTip = Convert.ToString(container.DataItem("PCC_DESC"), CultureInfo.CurrentCulture)
            target.Text = Convert.ToString(container.DataItem("PCC_DESC"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnProcCatCode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control21
            Return hidden
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("PC_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As Control)
            Dim categoryLabel As Label
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            categoryLabel = Me.__BuildControl__control20()
            parser.AddParsedSubObject(categoryLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = Me.__BuildControl__control21()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                                        " & vbCrLf & "                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control19), Nothing)
            field.HeaderText = "<b>Procedure Category</b>"
            field.HeaderStyle.CssClass = "grdHeader"
            field.HeaderStyle.Width = New Unit(15.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(15.0R, UnitType.Percentage)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputText
            Dim textBox As HtmlInputText = New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            textBox.ID = "txtAccount"
            CType(textBox, IAttributeAccessor).SetAttribute("class", "Accountt")
            AddHandler textBox.DataBinding, AddressOf Me.__DataBinding__control24
            Return textBox
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("ipdesc"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hdnAccCode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control25
            Return hidden
        End Function

        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("ipcode"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As Control)
            Dim textBox As HtmlInputText
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            textBox = Me.__BuildControl__control24()
            parser.AddParsedSubObject(textBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = Me.__BuildControl__control25()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control23), Nothing)
            field.HeaderText = "<b>IP Account Name</b>"
            field.HeaderStyle.CssClass = "grdHeader copyaccnt"
            field.HeaderStyle.Width = New Unit(15.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(15.0R, UnitType.Percentage)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputText
            Dim textBox As HtmlInputText = New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            textBox.ID = "txtdiscAccount"
            CType(textBox, IAttributeAccessor).SetAttribute("class", "discAccount")
            AddHandler textBox.DataBinding, AddressOf Me.__DataBinding__control28
            Return textBox
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("CACC_DESC_DISCip"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hdndiscAccCode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control29
            Return hidden
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("NACC_CODE_DISCip"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As Control)
            Dim textBox As HtmlInputText
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            textBox = Me.__BuildControl__control28()
            parser.AddParsedSubObject(textBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = Me.__BuildControl__control29()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control27), Nothing)
            field.HeaderText = "<b>IP Discount Account Name</b>"
            field.HeaderStyle.CssClass = "grdHeader copydiscaccnt"
            field.HeaderStyle.Width = New Unit(15.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(15.0R, UnitType.Percentage)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputText
            Dim textBox As HtmlInputText = New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            textBox.ID = "txtopAccount"
            CType(textBox, IAttributeAccessor).SetAttribute("class", "opAccount")
            AddHandler textBox.DataBinding, AddressOf Me.__DataBinding__control32
            Return textBox
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("opdesc"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hdnopAccCode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control33
            Return hidden
        End Function

        Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("opcode"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As Control)
            Dim textBox As HtmlInputText
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            textBox = Me.__BuildControl__control32()
            parser.AddParsedSubObject(textBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = Me.__BuildControl__control33()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control31), Nothing)
            field.HeaderText = "<b>OP Account Name</b>"
            field.HeaderStyle.CssClass = "grdHeader copyopaccnt"
            field.HeaderStyle.Width = New Unit(15.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(15.0R, UnitType.Percentage)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputText
            Dim textBox As HtmlInputText = New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            textBox.ID = "txtopdiscAccount"
            CType(textBox, IAttributeAccessor).SetAttribute("class", "opdiscAccount")
            AddHandler textBox.DataBinding, AddressOf Me.__DataBinding__control36
            Return textBox
        End Function

        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputText = CType(sender, HtmlInputText)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("opdiscdesc"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hdnopdiscAccCode"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control37
            Return hidden
        End Function

        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Value = Convert.ToString(container.DataItem("opdisccode"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As Control)
            Dim textBox As HtmlInputText
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            textBox = Me.__BuildControl__control36()
            parser.AddParsedSubObject(textBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = Me.__BuildControl__control37()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control35), Nothing)
            field.HeaderText = "<b>OP Discount Account Name</b>"
            field.HeaderStyle.CssClass = "grdHeader copyopdiscaccnt"
            field.HeaderStyle.Width = New Unit(15.0R, UnitType.Percentage)
            field.ItemStyle.Width = New Unit(15.0R, UnitType.Percentage)
            Return field
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As DataControlFieldCollection)
            Dim serialField As TemplateField = Me.__BuildControl__control15()
            __ctrl.Add(serialField)
            Dim categoryField As TemplateField = Me.__BuildControl__control18()
            __ctrl.Add(categoryField)
            Dim ipAccountField As TemplateField = Me.__BuildControl__control22()
            __ctrl.Add(ipAccountField)
            Dim ipDiscountField As TemplateField = Me.__BuildControl__control26()
            __ctrl.Add(ipDiscountField)
            Dim opAccountField As TemplateField = Me.__BuildControl__control30()
            __ctrl.Add(opAccountField)
            Dim opDiscountField As TemplateField = Me.__BuildControl__control34()
            __ctrl.Add(opDiscountField)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlgrdMarking() As GridView
            Dim grid As GridView = New GridView()
            Me.grdMarking = grid
            grid.TemplateControl = Me
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdMarking"
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 0
            grid.CellPadding = 4
            grid.AllowPaging = True
            grid.AutoGenerateColumns = False
            grid.CssClass = "CommonTable gridMarking RulledTable"
            grid.PageSize = 15
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            CType(grid, IAttributeAccessor).SetAttribute("header-style", "grdHeader")
            Me.__BuildControl__control12(grid.PagerSettings)
            Me.__BuildControl__control13(grid.PagerStyle)
            Me.__BuildControl__control14(grid.Columns)
            Return grid
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            Me.btSave = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btSave"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = "Save"
            CType(button, IAttributeAccessor).SetAttribute("title", "Save [Alt+S]")
            CType(button, IAttributeAccessor).SetAttribute("style", "margin-right: 5px; width: 100px;")
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnAttrId() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnAttrId = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnAttrId"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As Control)
            Dim markPendingButton As HtmlInputButton
            Dim markedButton As HtmlInputButton
            Dim totalButton As HtmlInputButton
            Dim clearButton As HtmlInputButton
            Dim searchBox As HtmlInputText
            Dim viewButton As HtmlInputButton
            Dim grid As GridView
            Dim saveButton As HtmlInputButton
            Dim attrIdHidden As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""FASearchDiv"" style=""width: 97%"">" & vbCrLf & "                            <span id=""spnPending"">Pending" & vbCrLf & "                            <span>" & vbCrLf & "                                "))
            markPendingButton = Me.__BuildControlbtnMarkPending()
            parser.AddParsedSubObject(markPendingButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </span>" & vbCrLf & "                            </span>" & vbCrLf & vbCrLf & "                            <span id=""spnMarked"">Marked" & vbCrLf & "                            <span>" & vbCrLf & "                                "))
            markedButton = Me.__BuildControlbtnMarked()
            parser.AddParsedSubObject(markedButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </span>" & vbCrLf & "                            </span>" & vbCrLf & vbCrLf & "                            <span id=""spnTotal"">Total" & vbCrLf & "                            <span>" & vbCrLf & "                                "))
            totalButton = Me.__BuildControlbtnTotal()
            parser.AddParsedSubObject(totalButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14483, 305, True))
            clearButton = Me.__BuildControlbtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </span>" & vbCrLf & vbCrLf & "                            <span class=""spnSearch"">" & vbCrLf & "                                <span>" & vbCrLf & "                                    "))
            searchBox = Me.__BuildControltxtSearch()
            parser.AddParsedSubObject(searchBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </span>" & vbCrLf & "                            </span>" & vbCrLf & vbCrLf & "                            <span>" & vbCrLf & "                                "))
            viewButton = Me.__BuildControlbtnView()
            parser.AddParsedSubObject(viewButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14788, 311, True))
            grid = Me.__BuildControlgrdMarking()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div id=""divFooterTools"" class=""LGBorder LGShadow"">" & vbCrLf & "                                "))
            saveButton = Me.__BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15099, 310, True))
            attrIdHidden = Me.__BuildControlhdnAttrId()
            parser.AddParsedSubObject(attrIdHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            panel.ID = "UpdatePanel1"
            TryCast(CObj(panel), IAttributeAccessor)?.SetAttribute("style", "margin-left: 3px")
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As HtmlForm = New HtmlForm()
            Me.form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = CType(form, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            manager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div>" & vbCrLf & "            "))
            progress = Me.__BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15409, 261, True))
            panel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        </div>" & vbCrLf & "    "))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As fainterface_ipmarking_aspx)
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    <div id=""divErrorMessage"" style="""">" & vbCrLf & "    </div>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1908915176
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
