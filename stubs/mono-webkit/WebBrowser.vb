' A plain stand-in for the web engine that Mono's WebBrowser lacks on this machine: Mono loads
' it through MONO_BROWSER_ENGINE=webkit. It is not a renderer. It keeps the page's HTML, parses
' it with HtmlAgilityPack for the few DOM calls that WinForms makes, and shows the page's text
' in a read-only text box. Members that WinForms does not need throw NotSupportedException.
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Services
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports HtmlAgilityPack
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    ' The type Mono creates. It must pass for Mono.WebBrowser.IWebBrowser, but that interface has
    ' an event (CreateNewWindow) whose delegate returns a value, and Visual Basic cannot declare
    ' such an event, so no Visual Basic class can implement the interface. Instead the attribute
    ' below makes "New WebBrowser()" hand back a proxy that passes for IWebBrowser and forwards
    ' each call to an Engine. This class itself has no members.
    <EngineProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Friend Class EngineProxyAttribute
        Inherits ProxyAttribute

        ' The proxy is built for the interface, not for this context-bound class: for a proxy of a
        ' context-bound class, Mono's remoting wrapper calls the method directly on the proxy when
        ' the proxy's context (never set here) equals the thread's, and on the finalizer thread
        ' both are Nothing, so the finalizer's IWebBrowser.Shutdown failed ("Method has no body").
        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Return DirectCast(New EngineForwarder(GetType(IWebBrowser)).GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    ' Forwards each IWebBrowser call to the Engine member of the same name and parameters.
    ' Subscribing to an event that the Engine does not have is accepted and ignored (it is never
    ' raised); calling any other member that the Engine does not have throws NotSupportedException.
    Friend Class EngineForwarder
        Inherits RealProxy
        Implements IRemotingTypeInfo

        Private ReadOnly engine As New Engine()

        Friend Sub New(serverType As Type)
            MyBase.New(serverType)
            TypeName = serverType.FullName
        End Sub

        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

        Public Function CanCastTo(fromType As Type, o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType Is GetType(IWebBrowser)
        End Function

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            ' First the construction of the WebBrowser itself: its object is this proxy.
            Dim construction = TryCast(msg, IConstructionCallMessage)
            If construction IsNot Nothing Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(
                    construction, DirectCast(GetTransparentProxy(), MarshalByRefObject))
            End If

            Dim calling = DirectCast(msg, IMethodCallMessage)
            Dim name = calling.MethodName
            Dim method = GetType(Engine).GetMethod(name, DirectCast(calling.MethodSignature, Type()))
            Try
                If method IsNot Nothing Then
                    Dim result = method.Invoke(engine, calling.Args)
                    Return New ReturnMessage(result, Nothing, 0, calling.LogicalCallContext, calling)
                End If
                If name.StartsWith("add_", StringComparison.Ordinal) OrElse name.StartsWith("remove_", StringComparison.Ordinal) Then
                    Return New ReturnMessage(Nothing, Nothing, 0, calling.LogicalCallContext, calling)
                End If
                Return New ReturnMessage(New NotSupportedException(name & " is not supported by this stand-in."), calling)
            Catch ex As TargetInvocationException
                Return New ReturnMessage(ex.InnerException, calling)
            End Try
        End Function
    End Class

    ' What the WebBrowser does: the members of IWebBrowser that WinForms needs, by the same names.
    Friend Class Engine

        ' The address reported with the load events; WinForms needs an absolute URI.
        Private Const BlankUri As String = "about:blank"

        ' Elements that start and end a line when the page is shown as text.
        Private Shared ReadOnly BlockTags As New HashSet(Of String)(New String() {
            "address", "blockquote", "center", "dd", "div", "dl", "dt", "h1", "h2", "h3", "h4",
            "h5", "h6", "hr", "li", "ol", "p", "pre", "table", "title", "tr", "ul"})

        Private ReadOnly doc As Page
        Private ReadOnly nav As PageNavigation
        Private ReadOnly view As New TextBox With {
            .Multiline = True,
            .ReadOnly = True,
            .WordWrap = True,
            .ScrollBars = ScrollBars.Vertical,
            .BorderStyle = BorderStyle.None,
            .BackColor = SystemColors.Window,
            .Dock = DockStyle.Fill}

        Public Sub New()
            doc = New Page(Me)
            nav = New PageNavigation(doc)
        End Sub

        ' handle is the handle of the WinForms WebBrowser control itself.
        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
            Control.FromHandle(handle).Controls.Add(view)
            Return True
        End Function

        Public ReadOnly Property Document As IDocument
            Get
                Return doc
            End Get
        End Property

        Public ReadOnly Property Navigation As INavigation
            Get
                Return nav
            End Get
        End Property

        ' Only these three events are ever raised.
        Public Event LoadStarted As LoadStartedEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler

        ' WinForms calls these while the control is shown, resized, focused and disposed.
        Public Sub Resize(width As Integer, height As Integer)
        End Sub

        Public Sub Activate()
        End Sub

        Public Sub Deactivate()
        End Sub

        Public Sub FocusIn(focus As FocusOption)
        End Sub

        Public Sub FocusOut()
        End Sub

        Public Sub Shutdown()
        End Sub

        ' Called by the document whenever its HTML changes.
        Friend Sub ShowPage(root As HtmlNode)
            Dim text As New StringBuilder()
            AppendText(root, text)
            view.Text = text.ToString().Trim()
        End Sub

        ' Called when the whole page has been replaced (WinForms' DocumentText) or loaded again
        ' (Reload). The events are raised at once, so WinForms' Document is ready when the
        ' DocumentText setter returns, as the program expects of a page given to a new browser.
        Friend Sub RaiseLoadEvents()
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(BlankUri, String.Empty))
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(BlankUri))
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(BlankUri))
        End Sub

        Private Shared Sub AppendText(node As HtmlNode, text As StringBuilder)
            Select Case node.NodeType
                Case HtmlNodeType.Text
                    ' Runs of blanks and line ends count as one space, as in a browser; &nbsp; stays.
                    Dim words = HtmlEntity.DeEntitize(DirectCast(node, HtmlTextNode).Text)
                    text.Append(Regex.Replace(words, "[ \t\r\n]+", " "))
                Case HtmlNodeType.Document, HtmlNodeType.Element
                    Select Case node.Name
                        Case "script", "style", "head"
                            Return
                        Case "br"
                            text.Append(vbCrLf)
                            Return
                        Case "td", "th"
                            text.Append(" ")
                    End Select
                    Dim block = BlockTags.Contains(node.Name)
                    If block Then StartLine(text)
                    For Each child In node.ChildNodes
                        AppendText(child, text)
                    Next
                    If block Then StartLine(text)
            End Select
        End Sub

        Private Shared Sub StartLine(text As StringBuilder)
            If text.Length > 0 AndAlso text(text.Length - 1) <> ControlChars.Lf Then text.Append(vbCrLf)
        End Sub

    End Class

    ' The page has no history; about:blank (what WinForms' HtmlDocument.OpenNew asks for) is the
    ' only place it can go, and going there empties the same document without any event. Reload
    ' loads the page it holds again.
    Friend Class PageNavigation
        Implements INavigation

        Private ReadOnly doc As Page

        Friend Sub New(doc As Page)
            Me.doc = doc
        End Sub

        Public Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
            If url <> "about:blank" Then Throw New NotSupportedException("Only about:blank can be opened.")
            doc.SetHtml(String.Empty)
        End Sub

        ' The same page again, with its load events. WinForms' WebBrowser.Refresh asks for it, and
        ' Mono refreshes every control of a form that a modal window disables and enables again.
        Public Sub Reload() Implements INavigation.Reload
            doc.Open(doc.Source)
        End Sub

        Public Sub Reload([option] As ReloadOption) Implements INavigation.Reload
            Reload()
        End Sub

#Region "Not supported by this stand-in"

        Public Function Back() As Boolean Implements INavigation.Back
            Throw New NotSupportedException()
        End Function

        Public Function Forward() As Boolean Implements INavigation.Forward
            Throw New NotSupportedException()
        End Function

        Public Sub Go(index As Integer) Implements INavigation.Go
            Throw New NotSupportedException()
        End Sub

        Public Sub Go(index As Integer, relative As Boolean) Implements INavigation.Go
            Throw New NotSupportedException()
        End Sub

        Public Sub Go(url As String) Implements INavigation.Go
            Throw New NotSupportedException()
        End Sub

        Public Sub Home() Implements INavigation.Home
            Throw New NotSupportedException()
        End Sub

        Public Sub [Stop]() Implements INavigation.Stop
            Throw New NotSupportedException()
        End Sub

        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
            Get
                Throw New NotSupportedException()
            End Get
        End Property

        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
            Get
                Throw New NotSupportedException()
            End Get
        End Property

#End Region

    End Class

End Namespace
