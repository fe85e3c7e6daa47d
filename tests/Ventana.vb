' Helpers for the tests: Form1 as the program shows it, opened and searched as a reader does.
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ventana

    ''' <summary>
    ''' Form1 reads its data beside the executable; under the test host that is the host's own
    ''' folder, so its paths are pointed at this folder, where the build copies dat\.
    ''' </summary>
    Public Function Abrir() As Form1
        Dim f As New Form1()
        For Each campo In GetType(Form1).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(c) c.FieldType Is GetType(String))
            Dim valor = CStr(campo.GetValue(f))
            If valor IsNot Nothing AndAlso valor.StartsWith(Application.StartupPath) Then
                campo.SetValue(f, AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & valor.Substring(Application.StartupPath.Length))
            End If
        Next
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Runs abrir, which shows a modal window; once it shows, leer reads it and it is closed.
    ''' Returns what leer read, or Nothing when no window showed.
    ''' </summary>
    Public Function ConVentanaModal(ByVal abrir As Action, ByVal leer As Func(Of Form, String)) As String
        Dim conocidas = Application.OpenForms.Cast(Of Form).ToList()
        Dim leido As String = Nothing
        Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   Dim nueva = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(v) v.Visible AndAlso Not conocidas.Contains(v))
                                   If nueva Is Nothing Then Exit Sub
                                   reloj.Stop()
                                   Try
                                       leido = leer(nueva)
                                   Finally
                                       nueva.Close()
                                   End Try
                               End Sub
        reloj.Start()
        abrir()
        reloj.Dispose()
        Return leido
    End Function

    ''' <summary>The page of the selected tab, which has loaded once it was given.</summary>
    Public Function Pagina(ByVal f As Form1) As String
        Dim navegador = CType(f.TabControl1.SelectedTab.Controls(0), WebBrowser)
        Assert.NotNull(navegador.Document)
        Return navegador.DocumentText
    End Function

    ''' <summary>How many index files under dat the process holds mapped, as /proc/self/maps lists them.</summary>
    Public Function Indices_abiertos() As Integer
        Return IO.File.ReadAllLines("/proc/self/maps").Count(Function(l) l.Contains("Xdata"))
    End Function

    ''' <summary>Selects a node by its path of texts and double-clicks it, as a reader does.</summary>
    Public Function AbrirCapitulo(ByVal f As Form1, ByVal ParamArray ruta() As String) As String
        Dim nodos = f.TreeView1.Nodes
        Dim nodo As TreeNode = Nothing
        For Each parte In ruta
            nodo = nodos.Cast(Of TreeNode).First(Function(n) n.Text = parte)
            nodos = nodo.Nodes
        Next
        f.TreeView1.SelectedNode = nodo
        f.treeView1_NodeMouseDBClick(f.TreeView1, New TreeNodeMouseClickEventArgs(nodo, MouseButtons.Left, 2, 0, 0))
        Return Pagina(f)
    End Function

    ''' <summary>Clicks the selected tab at an offset from its top-left corner.</summary>
    Public Sub ClickEnPestaña(ByVal f As Form1, ByVal x As Integer, ByVal y As Integer)
        Dim area = f.TabControl1.GetTabRect(f.TabControl1.SelectedIndex)
        Llamar(f, "TabControl1_MouseClick", f.TabControl1, New MouseEventArgs(MouseButtons.Left, 1, area.X + x, area.Y + y, 0))
    End Sub

    ''' <summary>Calls a private member of the form, as its own handlers do.</summary>
    Public Function Llamar(ByVal f As Form1, ByVal nombre As String, ByVal ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(nombre, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, args)
    End Function

End Module
