' The page model of a plain stand-in for the web engine that Mono's WebBrowser lacks on this
' machine (Mono loads it through MONO_BROWSER_ENGINE=webkit); it is not a renderer. The document
' keeps the page's original HTML and an HtmlAgilityPack parse of it; elements wrap the parsed
' nodes. Only what WinForms' WebBrowser, HtmlDocument and HtmlElement use in this program works:
' DocumentText (get and set), GetElementsByTagName, HtmlElement.Id, OpenNew and Write. The rest
' throws NotSupportedException, and no mouse or keyboard events are ever raised.
Imports System.Collections
Imports System.IO
Imports HtmlAgilityPack
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    ' The document. There is one for the life of the browser; new pages replace its content.
    Friend Class Page
        Inherits PageNode
        Implements IDocument

        Private ReadOnly browser As Engine
        Private ReadOnly root As PageElement
        Private html As String = String.Empty
        Private parsed As New HtmlDocument()

        Friend Sub New(browser As Engine)
            Me.browser = browser
            root = New PageElement(Me, Nothing)
        End Sub

        ' The original text of the page, as given; WinForms' DocumentText getter reads it back.
        Friend ReadOnly Property Source As String
            Get
                Return html
            End Get
        End Property

        ' Replaces the content and shows it, without any event.
        Friend Sub SetHtml(value As String)
            html = If(value, String.Empty)
            parsed = New HtmlDocument()
            parsed.LoadHtml(html)
            browser.ShowPage(parsed.DocumentNode)
        End Sub

        ' A new page (WinForms' DocumentText setter) or the same one again (Reload): its content,
        ' then the load events.
        Friend Sub Open(value As String)
            SetHtml(value)
            browser.RaiseLoadEvents()
        End Sub

        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                Return root
            End Get
        End Property

        ' HtmlDocument.Write: appends to the page.
        Public Sub Write(text As String) Implements IDocument.Write
            SetHtml(html & text)
        End Sub

        ' HtmlAgilityPack names elements in lower case.
        Public Function GetElementsByTagName(name As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Dim found As New PageElementCollection()
            For Each node In parsed.DocumentNode.Descendants(name.ToLowerInvariant())
                found.Add(New PageElement(Me, node))
            Next
            Return found
        End Function

        Private Function DocumentHashCode() As Integer Implements IDocument.GetHashCode
            Return GetHashCode()
        End Function

        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped

#Region "Not supported by this stand-in"

        Public Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
            Throw New NotSupportedException()
        End Function

        Public Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
            Throw New NotSupportedException()
        End Function

        Public Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
            Throw New NotSupportedException()
        End Function

        Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
            Throw New NotSupportedException()
        End Function

        Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
            Throw New NotSupportedException()
        End Function

        Public ReadOnly Property Active As IElement Implements IDocument.Active
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Body As IElement Implements IDocument.Body
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Domain As String Implements IDocument.Domain
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Url As String Implements IDocument.Url
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Window As IWindow Implements IDocument.Window
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property BackColor As String Implements IDocument.BackColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property Background As String Implements IDocument.Background
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property Charset As String Implements IDocument.Charset
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property Cookie As String Implements IDocument.Cookie
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property ForeColor As String Implements IDocument.ForeColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property LinkColor As String Implements IDocument.LinkColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property Title As String Implements IDocument.Title
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

#End Region

    End Class

    ' An element of the page. The document's own element (DocumentElement) has no node of its
    ' own: its OuterHTML is the whole page, which is how WinForms' DocumentText reads and sets it.
    Friend Class PageElement
        Inherits PageNode
        Implements IElement

        Private ReadOnly doc As Page
        Private ReadOnly node As HtmlNode

        Friend Sub New(doc As Page, node As HtmlNode)
            Me.doc = doc
            Me.node = node
        End Sub

        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                If node Is Nothing Then Return doc.Source
                Return node.OuterHtml
            End Get
            Set(value As String)
                ' Only the document's own element takes a new OuterHTML here, and the setter
                ' throws on any other element, whereas a browser DOM replaces that element in the
                ' page.
                If node IsNot Nothing Then Throw New NotSupportedException()
                doc.Open(value)
            End Set
        End Property

        ' WinForms' HtmlElement.Id reads the "id" attribute this way. A missing one is Nothing.
        Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
            ' The document's own element has no node, so here it gives Nothing for every attribute
            ' name, whereas in a browser DOM the document element is the html element and returns
            ' that element's attributes.
            If node Is Nothing Then Return Nothing
            Dim attribute = node.Attributes(name)
            If attribute Is Nothing Then Return Nothing
            Return attribute.DeEntitizeValue
        End Function

        Private Function ElementHashCode() As Integer Implements IElement.GetHashCode
            Return GetHashCode()
        End Function

#Region "Not supported by this stand-in"

        Public Overloads Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
            Throw New NotSupportedException()
        End Function

        Public Sub Blur() Implements IElement.Blur
            Throw New NotSupportedException()
        End Sub

        Public Sub Focus() Implements IElement.Focus
            Throw New NotSupportedException()
        End Sub

        Public Function GetElementsByTagName(name As String) As IElementCollection Implements IElement.GetElementsByTagName
            Throw New NotSupportedException()
        End Function

        Public Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
            Throw New NotSupportedException()
        End Function

        Public Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
            Throw New NotSupportedException()
        End Sub

        Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
            Throw New NotSupportedException()
        End Sub

        Public ReadOnly Property All As IElementCollection Implements IElement.All
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property ClientHeight As Integer Implements IElement.ClientHeight
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property ClientWidth As Integer Implements IElement.ClientWidth
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property ContentStream As Stream Implements IElement.ContentStream
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Property Disabled As Boolean Implements IElement.Disabled
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Boolean)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property InnerHTML As String Implements IElement.InnerHTML
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property InnerText As String Implements IElement.InnerText
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property OuterText As String Implements IElement.OuterText
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Integer)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property ScrollTop As Integer Implements IElement.ScrollTop
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Integer)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property Style As String Implements IElement.Style
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Property TabIndex As Integer Implements IElement.TabIndex
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As Integer)
                Throw New NotSupportedException()
            End Set
        End Property

#End Region

    End Class

    ' What the document and its elements share. WinForms subscribes to the events (HtmlDocument's
    ' Click, MouseMove and so on) but they are never raised: the text view has no elements to click.
    Friend MustInherit Class PageNode
        Implements INode

        Private Function SameNode(obj As Object) As Boolean Implements INode.Equals
            Return Equals(obj)
        End Function

        Private Function NodeHashCode() As Integer Implements INode.GetHashCode
            Return GetHashCode()
        End Function

        Public Event Click As NodeEventHandler Implements INode.Click
        Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
        Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
        Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
        Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
        Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
        Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
        Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
        Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
        Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
        Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
        Public Event OnBlur As NodeEventHandler Implements INode.OnBlur
        Public Event OnFocus As NodeEventHandler Implements INode.OnFocus

#Region "Not supported by this stand-in"

        Public Function AppendChild(child As INode) As INode Implements INode.AppendChild
            Throw New NotSupportedException()
        End Function

        Public Sub AttachEventHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler
            Throw New NotSupportedException()
        End Sub

        Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler
            Throw New NotSupportedException()
        End Sub

        Public Sub DetachEventHandler(eventName As String, handler As [Delegate]) Implements INode.DetachEventHandler
            Throw New NotSupportedException()
        End Sub

        Public Sub DetachEventHandler(eventName As String, handler As EventHandler) Implements INode.DetachEventHandler
            Throw New NotSupportedException()
        End Sub

        Public Sub FireEvent(eventName As String) Implements INode.FireEvent
            Throw New NotSupportedException()
        End Sub

        Public Function InsertBefore(newChild As INode, refChild As INode) As INode Implements INode.InsertBefore
            Throw New NotSupportedException()
        End Function

        Public Function RemoveChild(child As INode) As INode Implements INode.RemoveChild
            Throw New NotSupportedException()
        End Function

        Public Function ReplaceChild(newChild As INode, oldChild As INode) As INode Implements INode.ReplaceChild
            Throw New NotSupportedException()
        End Function

        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property LastChild As INode Implements INode.LastChild
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property LocalName As String Implements INode.LocalName
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property [Next] As INode Implements INode.Next
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Owner As IDocument Implements INode.Owner
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Parent As INode Implements INode.Parent
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property Previous As INode Implements INode.Previous
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property [Type] As NodeType Implements INode.Type
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public Property Value As String Implements INode.Value
            Get
                Throw New NotSupportedException()
            End Get
            Set(value As String)
                Throw New NotSupportedException()
            End Set
        End Property

#End Region

    End Class

    ' The result of GetElementsByTagName. WinForms' HtmlElementCollection only enumerates it.
    Friend Class PageElementCollection
        Inherits CollectionBase
        Implements IElementCollection

        Friend Sub Add(element As PageElement)
            InnerList.Add(element)
        End Sub

        Public Property Item(index As Integer) As IElement Implements IElementCollection.Item
            Get
                Return DirectCast(InnerList(index), IElement)
            End Get
            Set(value As IElement)
                Throw New NotSupportedException()
            End Set
        End Property

        Private Property NodeItem(index As Integer) As INode Implements INodeList.Item
            Get
                Return Item(index)
            End Get
            Set(value As INode)
                Throw New NotSupportedException()
            End Set
        End Property

        Private Function CollectionHashCode() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
            Return GetHashCode()
        End Function

    End Class

End Namespace
