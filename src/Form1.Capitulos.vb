' Keeps Form1's chapter tree and its document tabs in step. childnode_to_webbrowser loads a leaf
' node's stored document from one of four Lucene indexes and renders it as HTML, either in a new
' tab or in the current one. actualizar_tree goes the other way: it reads an identifier from the
' shown page and selects the matching tree node. The two meet at the '#BDID#' value
' 'true|code|book|document number', written into the header template and expected back as the id
' of the page's first table. deshabilitar_botones then enables two toolbar buttons from the
' selected node's position, using the tab state kept in each tab's Tag.
Imports BCA2011.Palabras_constantes
Imports BCA2011.Form1
Imports Lucene.Net.Documents
Imports Lucene.Net.Index
Imports Lucene.Net.QueryParsers
Imports Lucene.Net.Search
Imports Lucene.Net.Search.Highlight
Imports System.IO

Imports Lucene.Net.Analysis
Imports Lucene.Net.Analysis.Standard
Imports Lucene.Net.Util

Imports Lucene.Net






Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects in TreeView1 the node that matches the page in the selected tab, expanding its
    ''' collection and book and collapsing every other top-level collection. Tabs whose image index
    ''' is 1 are skipped, and pages without an identifier leave the tree untouched.
    ''' </summary>
    Private Sub actualizar_tree()
        If TabControl1.SelectedTab.ImageIndex = 1 Then
            Exit Sub
        End If


        ' id_tabla starts as a single space, so a page with no table yields a value without "true"
        ' and nothing further happens.
        Dim id_tabla = " "
        Dim bbdd_a_buscar = "ep"
        Dim nombre_libro_a_buscar = ""


        Dim obj As WebBrowser
        ' The tab's first control is taken to be its WebBrowser.
        obj = TabControl1.SelectedTab.Controls(0)
        Dim ele As Object
        Dim documento As HtmlDocument = obj.Document
        ' Only the first table is read; its id is expected in the 'true|code|book|node name' shape
        ' that childnode_to_webbrowser substitutes for #BDID#.
        For Each ele In documento.GetElementsByTagName("table")
            id_tabla = ele.id
            Exit For
        Next

        ' A table without an id gives Nothing, which becomes an empty string so that IndexOf can
        ' run on it.
        If id_tabla Is Nothing Then
            id_tabla = ""
        End If

        If id_tabla.IndexOf("true") > -1 Then


            Dim array As String()
            ' Example: 'true|rv|X|57' splits into four parts. Part 1 picks the top-level node
            ' text, part 2 the book, and part 3 the Name of the chapter node to select.
            array = Split(id_tabla, "|")

            If array(1) = "ep" Then
                bbdd_a_buscar = "Libros del Espíritu de Profecía"
                nombre_libro_a_buscar = array(2)
            ElseIf array(1) = "rv" Then
                bbdd_a_buscar = "Biblia Reina Valera 1960"
                ' The rv identifier carries the raw libro field, so it goes through get_libro_rv
                ' to obtain the text shown on the book node, the same conversion
                ' childnode_to_webbrowser uses for the tab title.
                nombre_libro_a_buscar = get_libro_rv(array(2))
            ElseIf array(1) = "dba" Then
                bbdd_a_buscar = "Diccionario Bíblico Adventista"
                nombre_libro_a_buscar = array(2)
            ElseIf array(1) = "cba" Then
                bbdd_a_buscar = "Comentario Bíblico Adventista"
                nombre_libro_a_buscar = array(2)
            End If

            Dim coleccion As Object
            ' Only the collection whose text matches is searched and expanded; each non-matching
            ' one is collapsed.
            For Each coleccion In TreeView1.Nodes
                If coleccion.text = bbdd_a_buscar Then
                    Dim libro As Object
                    For Each libro In coleccion.nodes
                        ' Book text is compared ignoring case.
                        If String.Compare(libro.text, nombre_libro_a_buscar, True) = 0 Then
                            TreeView1.Select()
                            TreeView1.Nodes.Item(coleccion.index).expand()
                            TreeView1.Nodes.Item(coleccion.index).nodes(libro.index).expand()
                            Dim capitulo As Object
                            For Each capitulo In libro.nodes
                                ' Chapter nodes are matched by Name, which holds the index
                                ' document number, and unlike the book match this comparison is
                                ' case-sensitive.
                                If capitulo.name = array(3) Then
                                    TreeView1.SelectedNode = TreeView1.Nodes.Item(coleccion.index).nodes(libro.index).nodes(capitulo.index)
                                End If
                            Next
                        End If
                    Next
                Else
                    coleccion.collapse()
                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' Sets ToolStripButton3 and ToolStripButton4 from the selected node's place among its
    ''' siblings. Button 3 is enabled when a sibling lies before the node and button 4 when one lies
    ''' after it; result tabs and tab index 0 disable both.
    ''' </summary>
    Private Sub deshabilitar_botones()
        ' resultados is decoded from the tab's Tag. Tabs opened by childnode_to_webbrowser store
        ' False there, so they reach the sibling checks below.
        If tag_to_opciones_busqueda(TabControl1.SelectedTab.Tag).resultados Or TabControl1.SelectedIndex = 0 Then
            ToolStripButton3.Enabled = False
            ToolStripButton4.Enabled = False
            Exit Sub
        End If

        Dim path_nodo_elegido = TreeView1.SelectedNode.FullPath
        ' A top-level node has no siblings to compare, so both buttons keep whatever state they
        ' already had.
        If TreeView1.SelectedNode.Parent Is Nothing Then Exit Sub

        ' Positions are compared by FullPath, so a sibling that shares the text of the first or
        ' last node counts as being at that end.
        If TreeView1.SelectedNode.Parent.LastNode.FullPath = path_nodo_elegido Then
            ToolStripButton3.Enabled = True
            ToolStripButton4.Enabled = False

        ElseIf TreeView1.SelectedNode.Parent.FirstNode.FullPath = path_nodo_elegido Then
            ToolStripButton3.Enabled = False
            ToolStripButton4.Enabled = True

        Else
            ToolStripButton3.Enabled = True
            ToolStripButton4.Enabled = True
        End If

        ' A node that is both first and last, with no siblings, gets both buttons disabled. This
        ' check runs last because the first branch above would otherwise leave button 3 enabled
        ' for it.
        If TreeView1.SelectedNode.Parent.LastNode.FullPath = path_nodo_elegido And TreeView1.SelectedNode.Parent.FirstNode.FullPath = path_nodo_elegido Then
            ToolStripButton3.Enabled = False
            ToolStripButton4.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Loads a document only when the selected node has no descendants. A tab_elegida of 0 opens a
    ''' new tab; any other value rewrites the selected tab. The leaf count comes from
    ''' TreeView1.SelectedNode, not nodo, so nodo must be the selected node.
    ''' </summary>
    Private Sub childnode_to_webbrowser(ByVal nodo As System.Windows.Forms.TreeNode, ByVal tab_elegida As Integer)

        Dim elementos_en_nodo_actual As Integer
        ' Passing True counts all descendants, so only a true leaf (count 0) loads a document; any
        ' inner node does nothing here.
        elementos_en_nodo_actual = TreeView1.SelectedNode.GetNodeCount(True)


        If elementos_en_nodo_actual = 0 Then 'Como el elemento del arbol es el ultimo en su rama, procedemos a cargarlo leyendo el nombre del nodo que tenemos actualmente y por el número buscamos el documento que lo contiene

            ' The node's Name holds the document number inside the chosen index and is converted
            ' with CInt below.
            Dim nombre As String = nodo.Name
            Dim lucenePath As String
            Dim bbdd As String = nodo.Tag

            ' An unknown tag falls back to the EP index, but no title branch below matches it, so
            ' hacer_busqueda stays False and nothing is displayed.
            If bbdd = "ep" Then
                lucenePath = lucenePath_EP
            ElseIf bbdd = "rv" Then
                lucenePath = lucenePath_RV
            ElseIf bbdd = "cba" Then
                lucenePath = lucenePath_CBA
            ElseIf bbdd = "dba" Then
                lucenePath = lucenePath_DBA
            Else
                lucenePath = lucenePath_EP
            End If

            Dim dir As New DirectoryInfo(lucenePath)
            Dim directory = Lucene.Net.Store.FSDirectory.Open(dir)
            ' Only one stored document is fetched, and the reader and directory are disposed
            ' before rendering, so the index is not held open while the page is built.
            Dim reader As IndexReader = IndexReader.Open(directory)

            Dim Doc As Document
            Doc = reader.Document(CInt(nombre))
            reader.Dispose()
            directory.Dispose()

            Dim hacer_busqueda As Boolean = False

            Dim opciones_busqueda As New opciones_de_busqueda
            ' resultados False marks the tab as a document page, which deshabilitar_botones reads
            ' back to allow the sibling buttons.
            opciones_busqueda.resultados = False

            If bbdd = "ep" Then
                ' Titles for ep, cba and dba are capitulo_num, then ': ', then analizar_longitud
                ' of libro; a capitulo_num of 3 gives '3: ' followed by that result. A page is
                ' rendered below only when pestaña_repetida returns True for the title.
                hacer_busqueda = pestaña_repetida(Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro")), opciones_busqueda)
            ElseIf bbdd = "rv" Then
                hacer_busqueda = pestaña_repetida(get_libro_rv(Doc.Get("libro")) & " " & Doc.Get("capitulo"), opciones_busqueda)
            ElseIf bbdd = "cba" Then
                hacer_busqueda = pestaña_repetida(Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro")), opciones_busqueda)
            ElseIf bbdd = "dba" Then
                hacer_busqueda = pestaña_repetida(Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro")), opciones_busqueda)
            End If

            If (hacer_busqueda And bbdd = "ep") Then
                Dim obj As WebBrowser
                ' With tab_elegida 0 a tab is created, and its WebBrowser is taken from the last
                ' tab page on the assumption that crearTabNuevo appended it there.
                If tab_elegida = 0 Then
                    crearTabNuevo(Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro")), opciones_busqueda, True)
                    obj = TabControl1.Controls.Item(TabControl1.TabPages.Count - 1).controls.Item(0)
                Else
                    TabControl1.SelectedTab.Text = Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro"))
                    TabControl1.SelectedTab.Tag = opciones_busqueda_to_tag(opciones_busqueda)
                    obj = TabControl1.SelectedTab.Controls(0)
                    ' Reusing the tab, OpenNew followed by writing an empty string starts a fresh
                    ' document, which the Write further down then fills.
                    obj.Document.OpenNew(True)
                    obj.Document.Write(String.Empty)
                End If

                ' Stored text uses CRLF line breaks; each one becomes an HTML break.
                Dim texto = Replace(Doc.Get("texto"), vbCrLf, "<br />")

                ' The header template is read from disk on every load, so edits to it show up on
                ' the next page opened.
                Dim sr As New StreamReader(path_header1)
                Dim text As String = sr.ReadToEnd
                sr.Close()
                ' This identifier is what actualizar_tree later parses, so changing its field
                ' order or the '|' separator would break the tree lookup.
                text = text.Replace("#BDID#", "true" & "|ep|" & Doc.Get("libro") & "|" & nombre)
                text = text.Replace("#BBDD#", "Espíritu de Profecía")
                text = text.Replace("#LIBRO#", Doc.Get("libro"))
                text = text.Replace("#CAPITULO#", Doc.Get("capitulo"))
                text = text.Replace("#PALABRA#", "----")

                ' The chapter heading and body are appended after the filled-in header, not placed
                ' inside it.
                text = text & "<br><br><font size=""4"" face=""Calibri""><center><strong><font color=""#0E55A3"">" & Doc.Get("capitulo") & "</font></strong></center></font>" & "<br><br><font size=""3"" face=""Calibri"">" & texto & "</font>"

                If tab_elegida = 0 Then
                    ' A new tab receives DocumentText and is then selected, while a reused tab is
                    ' written into the document opened above.
                    obj.DocumentText = text
                    TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                    cambio_focus()
                Else
                    obj.Document.Write(text)
                End If

            ElseIf (hacer_busqueda And bbdd = "rv") Then

                Dim obj As WebBrowser
                If tab_elegida = 0 Then
                    crearTabNuevo(get_libro_rv(Doc.Get("libro")) & " " & Doc.Get("capitulo"), opciones_busqueda, True)
                    obj = TabControl1.Controls.Item(TabControl1.TabPages.Count - 1).controls.Item(0)
                Else
                    TabControl1.SelectedTab.Text = get_libro_rv(Doc.Get("libro")) & " " & Doc.Get("capitulo")
                    TabControl1.SelectedTab.Tag = opciones_busqueda_to_tag(opciones_busqueda)
                    obj = TabControl1.SelectedTab.Controls(0)
                    obj.Document.OpenNew(True)
                    obj.Document.Write(String.Empty)
                End If

                Dim texto = Replace(Doc.Get("texto"), vbCrLf, "<br />")


                Dim sr As New StreamReader(path_header1)
                Dim text As String = sr.ReadToEnd
                sr.Close()
                ' The identifier keeps the raw libro value, while the visible #LIBRO# uses
                ' get_libro_rv; actualizar_tree applies the same conversion when reading the
                ' identifier back.
                text = text.Replace("#BDID#", "true" & "|rv|" & Doc.Get("libro") & "|" & nombre)
                text = text.Replace("#BBDD#", "Biblia Reina Valera 1960")
                text = text.Replace("#LIBRO#", get_libro_rv(Doc.Get("libro")))
                text = text.Replace("#CAPITULO#", Doc.Get("capitulo"))
                text = text.Replace("#PALABRA#", "----")

                text = text & "<br><br><font size=""4"" face=""Calibri"" color""#C24B03""><center><strong><font color=""#0E55A3"">" & get_libro_rv(Doc.Get("libro")) & " " & Doc.Get("capitulo") & "</font></strong></center></font>" & "<br><br><font size=""3"" face=""Calibri"">" & texto & "</font>"


                If tab_elegida = 0 Then
                    obj.DocumentText = text
                    TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                    cambio_focus()
                Else
                    obj.Document.Write(text)
                End If

            ElseIf (hacer_busqueda And bbdd = "dba") Then
                Dim obj As WebBrowser
                If tab_elegida = 0 Then
                    crearTabNuevo(Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro")), opciones_busqueda, True)
                    obj = TabControl1.Controls.Item(TabControl1.TabPages.Count - 1).controls.Item(0)
                Else
                    TabControl1.SelectedTab.Text = Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro"))
                    TabControl1.SelectedTab.Tag = opciones_busqueda_to_tag(opciones_busqueda)
                    obj = TabControl1.SelectedTab.Controls(0)
                    obj.Document.OpenNew(True)
                    obj.Document.Write(String.Empty)
                End If

                Dim texto = Replace(Doc.Get("texto"), vbCrLf, "<br />")
                ' #INDEF# and #OUTDEF# markers in the dictionary text open and close a shaded
                ' single-cell table around the text between them.
                texto = texto.Replace("#INDEF#", "<table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""6""><tr><td width=""100%"" bgcolor=""#D9E8F9""><font face =""Calibri"" color=""#284E77"" size=""2"">")
                texto = texto.Replace("#OUTDEF#", "</font></td></tr></table>")

                Dim sr As New StreamReader(path_header1)
                Dim text As String = sr.ReadToEnd
                sr.Close()
                text = text.Replace("#BDID#", "true" & "|dba|" & Doc.Get("libro") & "|" & nombre)
                text = text.Replace("#BBDD#", "Diccionario Bíblico Adventista")
                text = text.Replace("#LIBRO#", Doc.Get("libro"))
                text = text.Replace("#CAPITULO#", Doc.Get("capitulo"))
                text = text.Replace("#PALABRA#", "----")


                ' The book heading is left out only when libro is exactly 'Introducción e
                ' instrucciones de uso'.
                If Not Doc.Get("libro") = "Introducción e instrucciones de uso" Then


                    text = text & "<br /><br /><font size=""9"" face=""Calibri"" color=""#284E77"" style=""background-color:#D9E2F9"">" & Doc.Get("libro") & "</font>"
                End If


                text = text & "<br><font size=""4"" face=""Calibri""><center><strong><font color=""#0E55A3"">" & Doc.Get("capitulo") & "</font></strong></center></font>" & "<br><font size=""3"" face=""Calibri"">" & texto & "</font>"

                If tab_elegida = 0 Then
                    obj.DocumentText = text
                    TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                    cambio_focus()
                Else
                    obj.Document.Write(text)
                End If

            ElseIf (hacer_busqueda And bbdd = "cba") Then
                Dim obj As WebBrowser
                If tab_elegida = 0 Then
                    crearTabNuevo(Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro")), opciones_busqueda, True)
                    obj = TabControl1.Controls.Item(TabControl1.TabPages.Count - 1).controls.Item(0)
                Else
                    TabControl1.SelectedTab.Text = Doc.Get("capitulo_num") & ": " & analizar_longitud(Doc.Get("libro"))
                    TabControl1.SelectedTab.Tag = opciones_busqueda_to_tag(opciones_busqueda)
                    obj = TabControl1.SelectedTab.Controls(0)
                    obj.Document.OpenNew(True)
                    obj.Document.Write(String.Empty)
                End If

                Dim texto = Replace(Doc.Get("texto"), vbCrLf, "<br />")


                Dim sr As New StreamReader(path_header1)
                Dim text As String = sr.ReadToEnd
                sr.Close()
                text = text.Replace("#BDID#", "true" & "|cba|" & Doc.Get("libro") & "|" & nombre)
                text = text.Replace("#BBDD#", "Comentario Bíblico Adventista")
                text = text.Replace("#LIBRO#", Doc.Get("libro"))
                text = text.Replace("#CAPITULO#", Doc.Get("capitulo"))
                text = text.Replace("#PALABRA#", "----")


                ' A missing seccion field returns Nothing, which the VB = operator treats as equal
                ' to "", so no section heading is added in that case either.
                If Not Doc.Get("seccion") = "" Then
                    text = text & "<br /><br /><font size=""4"" face=""Calibri"" style=""background-color:#D9E2F9"">" & Doc.Get("seccion") & "</font><br>"
                End If

                text = text & "<br><font size=""4"" face=""Calibri""><center><strong><font color=""#0E55A3"">" & Doc.Get("capitulo") & "</font></strong></center></font>" & "<br><font size=""3"" face=""Calibri"">" & texto & "</font>"

                If tab_elegida = 0 Then
                    obj.DocumentText = text
                    TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                    cambio_focus()
                Else
                    obj.Document.Write(text)
                End If
            End If

        End If

    End Sub

End Class
