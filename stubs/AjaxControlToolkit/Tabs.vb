' Stands in for the AjaxControlToolkit TabContainer and TabPanel: plain Web Forms controls.
' Every panel is rendered; the headers switch the shown panel in the browser and the chosen
' index is posted back in a hidden field, so ActiveTabIndex holds the tab the user left open.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace AjaxControlToolkit

    <ParseChildren(False), PersistChildren(True)>
    Public Class TabContainer
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Public Property ActiveTabIndex As Integer
            Get
                Dim o As Object = ViewState("ActiveTabIndex")
                Return If(o Is Nothing, 0, CInt(o))
            End Get
            Set(ByVal value As Integer)
                ViewState("ActiveTabIndex") = value
            End Set
        End Property

        ''' <summary>The TabPanels among the container's children, in markup order.</summary>
        Public ReadOnly Property Tabs As List(Of TabPanel)
            Get
                Dim lst As New List(Of TabPanel)
                For Each c As Control In Controls
                    If TypeOf c Is TabPanel Then lst.Add(CType(c, TabPanel))
                Next
                Return lst
            End Get
        End Property

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            If Page IsNot Nothing Then Page.RegisterRequiresPostBack(Me)
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            Dim lstTabs As List(Of TabPanel) = Tabs
            Dim strPanels As String = String.Join(",", lstTabs.Select(Function(t) "'" & t.ClientID & "'"))
            writer.Write("<input type=""hidden"" id=""" & ClientID & "_index"" name=""" & UniqueID & """ value=""" & ActiveTabIndex.ToString & """ />")
            writer.Write("<div class=""tab-headers"">")
            For i As Integer = 0 To lstTabs.Count - 1
                If Not lstTabs(i).Visible Then Continue For
                Dim strScript As String = "var p=[" & strPanels & "];for(var k=0;k<p.length;k++){var e=document.getElementById(p[k]);if(e)e.style.display=(k==" & i & ")?'':'none';}document.getElementById('" & ClientID & "_index').value='" & i & "';return false;"
                writer.Write("<a href=""#"" class=""tab-header"" style=""margin-right:8px"" onclick=""" & strScript & """>")
                writer.WriteEncodedText(lstTabs(i).HeaderText)
                writer.Write("</a>")
            Next
            writer.Write("</div>")
            For i As Integer = 0 To lstTabs.Count - 1
                lstTabs(i).Shown = (i = ActiveTabIndex)
            Next
            MyBase.RenderContents(writer)
        End Sub

        Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim intIndex As Integer
            If Integer.TryParse(postCollection(postDataKey), intIndex) AndAlso intIndex <> ActiveTabIndex Then
                ActiveTabIndex = intIndex
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Empty, so a tab switch that comes back in the post raises no event in this stub, unlike
        ''' the AjaxControlToolkit TabContainer, which raises ActiveTabChanged.
        ''' </summary>
        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub
    End Class

    <ParseChildren(True), PersistChildren(False)>
    Public Class TabPanel
        Inherits WebControl

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Friend Shown As Boolean = True

        Public Property HeaderText As String
            Get
                Return CStr(If(ViewState("HeaderText"), ""))
            End Get
            Set(ByVal value As String)
                ViewState("HeaderText") = value
            End Set
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), TemplateInstance(TemplateInstance.Single)>
        Public Property ContentTemplate As ITemplate

        Protected Overrides Sub OnInit(ByVal e As EventArgs)
            MyBase.OnInit(e)
            If ContentTemplate IsNot Nothing Then ContentTemplate.InstantiateIn(Me)
        End Sub

        Protected Overrides Sub AddAttributesToRender(ByVal writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            If Not Shown Then writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "none")
        End Sub
    End Class

End Namespace
