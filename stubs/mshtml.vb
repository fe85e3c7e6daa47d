' Stand-in for the mshtml interop assembly (Internet Explorer's DOM), which is not on this machine:
' only IHTMLElement.id, for the one declaration in Form1.Resultados.vb.
Namespace Global.mshtml

    Public Interface IHTMLElement
        Property id As String
    End Interface

End Namespace
