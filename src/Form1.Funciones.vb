' Code in this part of the main form runs the advanced search panel and its helpers. The search
' button, or Enter in any panel control, gathers the checkboxes, limit and order choice into an
' opciones_de_busqueda value, and a results tab opens only if no tab already has the same title
' and serialized options. palabra_to_query builds a Lucene query string from the search words.
' Snippets are highlighted either by the Lucene highlighter (fragmento_highlight) or by a plain
' accent-free phrase search (fragmento_highlight_exacto). Options travel in each tab's Tag as a
' pipe-separated string, so opciones_busqueda_to_tag and tag_to_opciones_busqueda must keep the
' same field order.
Imports Lucene.Net.Search
Imports Lucene.Net.Documents
Imports Lucene.Net.QueryParsers
Imports Lucene.Net.Search.Highlight
Imports Lucene.Net.Analysis
Imports Lucene.Net.Analysis.Tokenattributes
Imports Lucene.Net.Analysis.Standard
Imports Lucene.Net.Analysis.Snowball
Imports Lucene.Net.Index


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Clears RichTextBox2, shows image number imagen from image_libros in PictureBox1, and writes
    ''' four bold-labelled lines (collection, book, pages, description) as a single RTF document.
    ''' </summary>
    Private Sub generar_información(ByVal coleccion As String, ByVal libro As String, ByVal paginas As String, ByVal descripción As String, ByVal imagen As Integer)
        RichTextBox2.Clear()
        PictureBox1.Image = image_libros.Images(imagen)
        ' Backslashes and braces in the values are escaped, so the RTF reads them as text.
        Dim escapar = Function(valor As String) valor.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
        ' Line breaks come from the \par control words, not from the vbNewLine characters, because
        ' RTF readers ignore raw CR/LF; the string is one group opened by {\rtf1 and closed by the
        ' final brace.
        RichTextBox2.Rtf = "{\rtf1\ansi\f0\pard" & _
        "{\b Colección:} " & escapar(coleccion) & vbNewLine & _
        "\par {\b Libro:} " & escapar(libro) & vbNewLine & _
        "\par {\b Páginas:} " & escapar(paginas) & vbNewLine & _
        "\par {\b Descripción:} " & escapar(descripción) & "}"
    End Sub

    ''' <summary>
    ''' Tab page 0 is the start tab; cambio_focus runs after the switch.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        TabControl1.SelectedTab = TabControl1.TabPages(0)
        Call cambio_focus()
    End Sub

    Private Sub ToolStripButton1_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseMove
        ToolStripStatusLabel1.Text = "Haga click para ir a la pestaña de inicio"
    End Sub

    Private Sub ToolStripButton1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub


    ''' <summary>
    ''' Enter in this text box runs the same search as the button, with Me as sender.
    ''' SuppressKeyPress stops the key from going on to the control. The combo box and checkbox
    ''' handlers below repeat this pattern.
    ''' </summary>
    Private Sub av_TextBox_Keydown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles av_TextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Call Btn_comenzar_busqueda_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub av_ComboBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles av_ComboBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Call Btn_comenzar_busqueda_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub av_check_DBA_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles av_check_DBA.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Call Btn_comenzar_busqueda_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub av_check_RV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles av_check_RV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Call Btn_comenzar_busqueda_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub av_check_CBA_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles av_check_CBA.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Call Btn_comenzar_busqueda_Click(Me, EventArgs.Empty)
        End If
    End Sub
    Private Sub av_check_EP_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles av_check_EP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Call Btn_comenzar_busqueda_Click(Me, EventArgs.Empty)
        End If
    End Sub


    ''' <summary>
    ''' comprobar_busqueda returns -1 when the search text is acceptable; any other value is an
    ''' error code handed to mensaje_de_error, and nothing else happens.
    ''' </summary>
    Private Sub Btn_comenzar_busqueda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles av_busqueda.Click
        Dim opciones As New opciones_de_busqueda
        Dim valor As Integer

        valor = comprobar_busqueda(av_TextBox.Text)
        If valor > -1 Then
            Call mensaje_de_error(valor)
        Else
            Dim sin_repetir As Boolean = False

            opciones.resultados = True
            opciones.check_DBA = av_check_DBA.Checked
            opciones.check_CBA = av_check_CBA.Checked
            opciones.check_RV = av_check_RV.Checked
            opciones.check_EP = av_check_EP.Checked
            opciones.raiz_semantica = av_check_SEM.Checked
            ' limite_resultados is an Integer, so the text is converted implicitly; non-numeric
            ' text in av_limit throws InvalidCastException here, before any tab is created.
            opciones.limite_resultados = av_limit.Text
            ' Combo index 0 means all words in any order, which palabra_to_query turns into AND
            ' terms; any other index means exact phrase order.
            If av_ComboBox.SelectedIndex = 0 Then
                opciones.orden_exacto = False
            Else
                opciones.orden_exacto = True
            End If

            ' The same title string, including its four trailing spaces, is used both for the
            ' duplicate check and for the new tab, so the two texts compare equal.
            ' pestaña_repetida returns False when an identical tab already exists and has been
            ' selected.
            sin_repetir = pestaña_repetida("Resultados: " & av_TextBox.Text & "    ", opciones)
            If sin_repetir Then
                Call crearTabNuevo("Resultados: " & av_TextBox.Text & "    ", opciones, False)
                ' The last tab page is taken as the one just created; its first child control and
                ' its index are the display target for the results.
                Call mostrar_resultados(av_TextBox.Text, TabControl1.Controls(TabControl1.TabPages.Count - 1).Controls(0), TabControl1.TabPages.Count - 1, opciones)
            End If
        End If
    End Sub

    Private Function fragmento_highlight(ByVal texto_enviado As String, ByVal consulta As Query, ByVal lector As IndexReader, ByVal analizador As Object, ByVal todo As Boolean) As String
        Dim resultado As String
        Dim texto As String = texto_enviado

        ' For a snippet, earlier <strong> tags and the #INDEF#/#OUTDEF# markers are removed first,
        ' so they neither appear in nor count toward the 400-character fragment.
        If Not todo Then
            texto = texto.Replace("<strong>", "")
            texto = texto.Replace("</strong>", "")
            texto = texto.Replace("#INDEF#", "")
            texto = texto.Replace("#OUTDEF#", "")
        End If


        Dim formato As New SimpleHTMLFormatter("<strong><font style=""background-color:#66FFFF"">", "</font></strong>")

        Dim largo As Integer
        If todo Then
            ' A fragment size of twice the text length keeps the fragmenter from splitting. For
            ' example, a 1,000-character text gets size 2,000 and comes back whole with its terms
            ' marked.
            largo = texto.Length * 2
        Else
            largo = 400 'maximo legnth de la cadena resaltada
        End If

        Dim fragmento As New SimpleFragmenter(largo)

        Dim resaltador As New Highlighter(formato, New QueryScorer(consulta, lector, "texto"))
        resaltador.TextFragmenter = fragmento

        ' analizador is late-bound, so any object with a GetTokenStream(String, TextReader) method
        ' works, and a missing method fails only at run time.
        Dim tokens_completos As TokenStream = analizador.GetTokenStream("texto", New System.IO.StringReader(texto))

        ' With at most one fragment requested, the "..." separator is never inserted. An empty
        ' string means no term scored.
        resultado = resaltador.GetBestFragments(tokens_completos, texto, 1, "...").Replace("'", "''")

        ' Fallback when nothing was highlighted: a 1,200-character text yields its first 400
        ' characters, and a 150-character text yields all 150. Quotes are not doubled on this
        ' path.
        If resultado = "" And Not todo Then
            resultado = texto.Substring(0, minimo(400, texto.Length))
        Else
            If resultado = "" And todo Then
                resultado = texto
            End If
        End If

        ' Snippets always get ellipses on both sides, even when the fragment starts at the
        ' beginning of the text.
        If Not todo Then
            resultado = "..." & resultado & "..."
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Looks for the first occurrence of the first search word whose following window contains
    ''' every search word, comparing accent-stripped copies. It maps that span back to the accented
    ''' text and wraps it in the same highlight tags fragmento_highlight uses. Returns the literal
    ''' string "FALSE" when no occurrence qualifies.
    ''' </summary>
    Private Function fragmento_highlight_exacto(ByVal texto_enviado As String, ByVal palabra As String, ByVal todo As Boolean) As String
        Dim i1, i2 As Integer
        Dim i As Integer = 0
        Dim cont_palabras As Integer = 0
        Dim found As Boolean = False
        Dim f1 As Integer
        Dim parrafo As String
        Dim texto As String = texto_enviado

        If Not todo Then
            texto = texto.Replace("<strong>", "")
            texto = texto.Replace("</strong>", "")
            texto = texto.Replace("#INDEF#", "")
            texto = texto.Replace("#OUTDEF#", "")
        End If

        Dim resultado As String = "FALSE"
        Dim pre_parrafo As String
        ' Positions found in temp_texto are later used as indices into texto, so quitar_acentos
        ' must leave the string length unchanged.
        Dim temp_texto As String = quitar_acentos(texto)
        Dim temp_palabra As String = quitar_acentos(palabra)

        ' Collapses runs of spaces and trims one leading and one trailing space. For example, "
        ' amor  de Dios " becomes " amor de Dios ", then "amor de Dios ".
        While temp_palabra.IndexOf("  ") > -1
            temp_palabra = temp_palabra.Replace("  ", " ")
        End While
        If temp_palabra.IndexOf(" ") = 0 Then
            temp_palabra = temp_palabra.Substring(1)
        End If
        If temp_palabra.LastIndexOf(" ") = temp_palabra.Length - 1 Then
            temp_palabra = temp_palabra.Substring(0, temp_palabra.LastIndexOf(" "))
        End If

        ' An empty or all-space phrase leaves a single empty word.
        Dim palabras() As String = temp_palabra.Split(" ")
        While Not found
            ' IndexOf starting at i returns either a position at or after i, or -1, so f1 < i only
            ' when the first word no longer occurs. The loop then ends with "FALSE".
            f1 = temp_texto.IndexOf(palabras(0), i, StringComparison.CurrentCultureIgnoreCase)
            If f1 < i Then
                Exit While
            End If

            ' The window is twice the original phrase length, unless fewer than three phrase
            ' lengths remain, in which case it runs to the end. Example with a 12-character phrase
            ' and 1,000-character text: at f1 = 100, 1000-100-36 > 0 gives 24 characters; at f1 =
            ' 970 the last 30 characters are taken.
            If (temp_texto.Length - f1 - palabra.Length * 3) > 0 Then
                pre_parrafo = temp_texto.Substring(f1, (palabra.Length * 2))
            Else
                pre_parrafo = temp_texto.Substring(f1)
            End If

            For Each x As String In palabras
                ' A word counts only when no letter or digit follows it inside the window (a space,
                ' punctuation or the end of the window), and the match is case-insensitive under the
                ' current culture.
                If Regex.IsMatch(pre_parrafo, Regex.Escape(x) & "(\W|$)", RegexOptions.IgnoreCase) Then
                    cont_palabras = cont_palabras + 1
                End If
            Next
            ' When every word was found, the span runs from the window's first occurrence of the
            ' first word to the end of its first occurrence of the last word.
            If cont_palabras = palabras.Length Then
                parrafo = pre_parrafo.Substring(pre_parrafo.IndexOf(palabras(0), StringComparison.CurrentCultureIgnoreCase), pre_parrafo.IndexOf(palabras(palabras.Length - 1), StringComparison.CurrentCultureIgnoreCase) - pre_parrafo.IndexOf(palabras(0), StringComparison.CurrentCultureIgnoreCase) + palabras(palabras.Length - 1).Length)

                'busco la posicion del parrafo en el temp_texto y lo extraigo del texto (con acentos)
                i1 = temp_texto.IndexOf(parrafo, StringComparison.CurrentCultureIgnoreCase)
                ' The span is looked up again from the start of temp_texto, so an identical
                ' earlier span is the one taken; the same-length slice of texto restores the
                ' accents.
                parrafo = texto.Substring(i1, parrafo.Length)

                ' A snippet keeps up to 190 characters on each side, clipped at the text ends.
                ' Example: a 20-character span at 50 in 1,000 characters gives i1 = 0 and i2 =
                ' 260, so characters 0 to 259 are kept.
                If Not todo Then
                    If texto.IndexOf(parrafo, StringComparison.CurrentCultureIgnoreCase) - 190 < 0 Then
                        i1 = 0
                    Else
                        i1 = texto.IndexOf(parrafo, StringComparison.CurrentCultureIgnoreCase) - 190
                    End If
                    If texto.IndexOf(parrafo, StringComparison.CurrentCultureIgnoreCase) + parrafo.Length + 190 > texto.Length Then
                        resultado = texto.Substring(i1)
                    Else
                        i2 = texto.IndexOf(parrafo, StringComparison.CurrentCultureIgnoreCase) + parrafo.Length + 190
                        resultado = texto.Substring(i1, i2 - i1)
                    End If

                    resultado = "..." & resultado & "..."
                    ' Replace is case-sensitive and marks every exact occurrence of the span
                    ' inside the snippet.
                    resultado = resultado.Replace(parrafo, "<strong><font style=""background-color:#66FFFF"">" & parrafo & "</font></strong>")
                Else
                    resultado = texto.Replace(parrafo, "<strong><font style=""background-color:#66FFFF"">" & parrafo & "</font></strong>")
                End If

                found = True
            Else
                ' Not all words fit in this window, so the counter resets and the search resumes
                ' just past this occurrence of the first word.
                cont_palabras = 0
                found = False
                i = f1 + palabras(0).Length
            End If
        End While
        Return resultado
    End Function

    Private Sub busqueda_rapida1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles busqueda_rapida1.MouseHover
        busqueda_rapida1.Focus()
    End Sub

    ''' <summary>
    ''' Normalizes spaces the same way as fragmento_highlight_exacto, then writes QueryParser
    ''' syntax. Any order gives "amor de Dios" → "amor AND de AND Dios"; exact order gives "\"amor
    ''' de Dios\"~0", a phrase with slop 0, so the words must be adjacent and in order.
    ''' </summary>
    Private Function palabra_to_query(ByVal palabra As String, ByVal opciones As opciones_de_busqueda) As String
        Dim palabra_listo As String = ""

        While palabra.IndexOf("  ") > -1
            palabra = palabra.Replace("  ", " ")
        End While
        If palabra.IndexOf(" ") = 0 Then
            palabra = palabra.Substring(1)
        End If
        If palabra.LastIndexOf(" ") = palabra.Length - 1 Then
            palabra = palabra.Substring(0, palabra.LastIndexOf(" "))
        End If

        If opciones.orden_exacto = False Then 'must_exist
            palabra_listo = palabra.Replace(" ", " AND ")
        Else
            If opciones.orden_exacto = True Then 'orden exacto
                palabra_listo = """" & palabra & """" & "~0"
            End If
        End If
        Return palabra_listo
    End Function

    Private Sub av_TextBox_DBclick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles av_TextBox.DoubleClick
        av_TextBox.SelectAll()
    End Sub

    ''' <summary>
    ''' Joins STOP_WORDS with spaces and checks each search word as a substring of that string, so a
    ''' word also counts when it sits inside a longer listed word. Listed words add to palabra_cont
    ''' and the rest to stop_cont.
    ''' </summary>
    Private Function analizar_palabra(ByVal palabra As String) As Boolean
        Dim conjunto_stop As String = ""
        Dim stop_cont As Integer = 0
        Dim palabra_cont As Integer = 0
        Dim palabras() As String = palabra.Split(" ")
        For Each x In Palabras_constantes.STOP_WORDS
            conjunto_stop = conjunto_stop & x & " "
        Next

        For Each y As String In palabras
            If conjunto_stop.IndexOf(y, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                palabra_cont = palabra_cont + 1
            Else
                stop_cont = stop_cont + 1
            End If
        Next
        ' And binds tighter than Or here. The result is False when exactly one word is unlisted
        ' and more than one is listed (2 listed, 1 unlisted), or when listed words exceed three
        ' times the unlisted ones; that includes every word being listed, since then stop_cont is
        ' 0.
        If stop_cont = 1 And palabra_cont > 1 Or palabra_cont > 3 * stop_cont Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Returns the smaller value; when both are equal, a is returned.
    ''' </summary>
    Private Function minimo(ByVal a As Integer, ByVal b As Integer) As Integer
        If a > b Then
            Return b
        Else
            If a < b Then
                Return a
            End If
        End If
        Return a
    End Function

    ''' <summary>
    ''' Hovering gives RichTextBox2 focus, so it takes keyboard and wheel input without a click.
    ''' </summary>
    Private Sub RichTextBox2_mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox2.MouseMove
        RichTextBox2.Select()

    End Sub

    ''' <summary>
    ''' Titles longer than 21 characters become their first 20 plus "..." (a 30-character title
    ''' becomes 23 characters). A title of exactly 21 characters is kept whole.
    ''' </summary>
    Private Function analizar_longitud(ByVal titulo As String) As String
        If titulo.Length > 21 Then
            Return titulo.Substring(0, 20) & "..."
        End If
        Return titulo
    End Function

    ''' <summary>
    ''' Scans the children of the first seven child nodes under root node 2 for a node whose Name
    ''' equals the id as text, and returns its Text, or "" if none matches. Each Exit For leaves
    ''' only its own loop, so later groups are still scanned and a later match overwrites an earlier
    ''' one. Fewer than seven groups throws.
    ''' </summary>
    Public Function capitulo_nodo(ByVal id As Integer) As String
        Dim cap As String = ""
        '----------------------------------------------------------------------COLECCIONES

        For Each x In TreeView1.Nodes(2).Nodes(0).Nodes
            If x.name = CStr(id) Then
                cap = x.Text
                Exit For
            End If
        Next
        For Each x In TreeView1.Nodes(2).Nodes(1).Nodes
            If x.name = CStr(id) Then
                cap = x.Text
                Exit For
            End If
        Next
        For Each x In TreeView1.Nodes(2).Nodes(2).Nodes
            If x.name = CStr(id) Then
                cap = x.Text
                Exit For
            End If
        Next
        For Each x In TreeView1.Nodes(2).Nodes(3).Nodes
            If x.name = CStr(id) Then
                cap = x.Text
                Exit For
            End If
        Next
        For Each x In TreeView1.Nodes(2).Nodes(4).Nodes
            If x.name = CStr(id) Then
                cap = x.Text
                Exit For
            End If
        Next
        For Each x In TreeView1.Nodes(2).Nodes(5).Nodes
            If x.name = CStr(id) Then
                cap = x.Text
                Exit For
            End If
        Next
        For Each x In TreeView1.Nodes(2).Nodes(6).Nodes
            If x.name = CStr(id) Then
                cap = x.Text
                Exit For
            End If
        Next

        Return cap
    End Function

    Private Sub copiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles copiar.Click
        Dim CurrentBrowser As WebBrowser
        ' Indexing Controls by SelectedIndex relies on the controls being in tab page order, and
        ' the page's first child must be a WebBrowser or the assignment fails.
        CurrentBrowser = TabControl1.Controls(TabControl1.SelectedIndex).Controls(0)
        CurrentBrowser.Document.ExecCommand("Copy", False, 0)
    End Sub

    Private Sub SeleccionarTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionarTodo.Click
        Dim CurrentBrowser As WebBrowser
        CurrentBrowser = TabControl1.Controls(TabControl1.SelectedIndex).Controls(0)
        ' ExecCommand runs on the HTML document in that browser; "Copy" above copies its current
        ' selection, and "SelectAll" here selects all of it.
        CurrentBrowser.Document.ExecCommand("SelectAll", True, 0)
    End Sub


    ''' <summary>
    ''' Booleans concatenate as "True"/"False". Example: "True|True|False|False|True|False|True|50"
    ''' is resultados, CBA, DBA, EP, RV, raiz_semantica, orden_exacto, limite_resultados. When
    ''' resultados is False the tag is only "False|".
    ''' </summary>
    Private Function opciones_busqueda_to_tag(ByVal opciones As opciones_de_busqueda) As String
        Dim tag As String
        If opciones.resultados Then
            tag = opciones.resultados & "|" & opciones.check_CBA & "|" & opciones.check_DBA & "|" & opciones.check_EP & "|" & opciones.check_RV & "|" & opciones.raiz_semantica & "|" & opciones.orden_exacto & "|" & opciones.limite_resultados
        Else
            tag = opciones.resultados & "|"
        End If
        Return tag
    End Function

    ''' <summary>
    ''' Each field is read from its split position with implicit String-to-Boolean or
    ''' String-to-Integer conversion, in the order opciones_busqueda_to_tag writes them. "False|"
    ''' sets only resultados. "Null", or any unrecognized first field, returns the structure with
    ''' every field at its default False or 0.
    ''' </summary>
    Private Function tag_to_opciones_busqueda(ByVal tag As String) As opciones_de_busqueda
        Dim opciones As opciones_de_busqueda
        Dim propiedades() As String = tag.Split("|")
        If propiedades(0) = "True" Then
            opciones.resultados = propiedades(0)
            opciones.check_CBA = propiedades(1)
            opciones.check_DBA = propiedades(2)
            opciones.check_EP = propiedades(3)
            opciones.check_RV = propiedades(4)
            opciones.raiz_semantica = propiedades(5)
            opciones.orden_exacto = propiedades(6)
            opciones.limite_resultados = propiedades(7)
        ElseIf propiedades(0) = "False" Then
            opciones.resultados = False
        ElseIf propiedades(0) = "Null" Then

        End If
        Return opciones
    End Function


    ''' <summary>
    ''' Compares every tab's Text and Tag with the title and the serialized options. On a match it
    ''' selects that tab, calls cambio_focus and returns False. Otherwise it returns True once at
    ''' least one tab has been examined, and False when TabControl1 has no controls.
    ''' </summary>
    Private Function pestaña_repetida(ByVal titulo As String, ByVal opciones As opciones_de_busqueda) As Boolean
        Dim resultado As Boolean = False
        For Each pestaña As Control In TabControl1.Controls
            If pestaña.Text = titulo And pestaña.Tag = opciones_busqueda_to_tag(opciones) Then
                TabControl1.SelectedTab = pestaña
                Call cambio_focus()
                Return False
            End If
            resultado = True
        Next
        Return resultado
    End Function


    ''' <summary>
    ''' Hover hints: each control's MouseMove puts its description in ToolStripStatusLabel1, and its
    ''' MouseLeave clears the label. The pairs down to ToolStripButton2 follow this pattern.
    ''' </summary>
    Private Sub av_check_DBA_mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_check_DBA.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para activar/desactivar la búsqueda en el Diccionario Bíblico Adventista"
    End Sub
    Private Sub av_check_DBA_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_check_DBA.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_check_CBA_mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_check_CBA.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para activar/desactivar la búsqueda en el Comentario Bíblico Adventista"
    End Sub
    Private Sub av_check_CBA_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_check_CBA.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_check_EP_mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_check_EP.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para activar/desactivar la búsqueda en el Espíritu de Profecía"
    End Sub
    Private Sub av_check_EP_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_check_EP.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_check_RV_mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_check_RV.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para activar/desactivar la búsqueda en la Biblia Reina Valera 1960"
    End Sub
    Private Sub av_check_RV_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_check_RV.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_busqueda_Mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_busqueda.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para iniciar la búsqueda"
    End Sub
    Private Sub av_busqueda_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_busqueda.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_check_SEM_Mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_check_SEM.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para activar/desactivar la búsqueda por raiz semántica. Para obtener más información, presione el botón ""Inicio"""
    End Sub
    Private Sub av_check_SEM_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_check_SEM.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_ComboBox_Mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_ComboBox.MouseMove
        ToolStripStatusLabel1.Text = "Haga click para elegir las opciones de búsquedas por palabras"
    End Sub
    Private Sub av_ComboBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_ComboBox.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_limit_Mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_limit.MouseMove
        ToolStripStatusLabel1.Text = "Elegir el número de resultados por colección"
    End Sub
    Private Sub av_limit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_limit.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub av_TextBox_Mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles av_TextBox.MouseMove
        ToolStripStatusLabel1.Text = "Escriba las palabras de búsqueda. No use símbolos ni puntuaciones"
    End Sub
    Private Sub av_TextBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles av_TextBox.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub Opciones_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opciones.MouseMove
        ToolStripStatusLabel1.Text = "Haga Click para acceder a las opciones"
    End Sub
    Private Sub Opciones_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Opciones.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub busqueda_rapida1_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles busqueda_rapida1.MouseMove
        ToolStripStatusLabel1.Text = "Búsqueda rápida, con las opciones más comunes"
    End Sub
    Private Sub busqueda_rapida1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles busqueda_rapida1.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub
    Private Sub ToolStripButton2_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.MouseMove
        ToolStripStatusLabel1.Text = "Conocer acerca de ""Biblioteca Cristiana Adventista 2011"" y de www.sitio-autor.example"
    End Sub
    Private Sub ToolStripButton2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        ' Process.Start hands the link text to the shell, which opens it with the default handler
        ' for that kind of link.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub

    Private Sub RichTextBox1_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.MouseMove
        RichTextBox1.Select()
    End Sub

    Private Sub ToolStripButton7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Dim CurrentBrowser As WebBrowser
        ' The selected tab's first child must be a WebBrowser; its print dialog prints the
        ' displayed document.
        CurrentBrowser = TabControl1.SelectedTab.Controls(0)
        CurrentBrowser.ShowPrintDialog()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        AboutBox1.ShowDialog()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim CurrentBrowser As WebBrowser
        CurrentBrowser = TabControl1.SelectedTab.Controls(0)
        CurrentBrowser.Select()

        ' DoEvents lets the focus change take effect before SendKeys sends Ctrl+F, because
        ' SendKeys delivers keys to whichever control has focus, here the browser.
        Call Application.DoEvents()
        Call SendKeys.Send("^f")
    End Sub

    Private Sub Opciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opciones.Click
        Call Dialog2.ShowDialog()
    End Sub

    ''' <summary>
    ''' A value type, so each assignment copies it and unset fields stay False or 0. resultados
    ''' marks a results tab and decides whether the other fields are serialized. The four check_
    ''' fields and raiz_semantica mirror the panel checkboxes, orden_exacto mirrors the combo
    ''' choice, and limite_resultados mirrors av_limit.
    ''' </summary>
    Private Structure opciones_de_busqueda
        Public resultados As Boolean
        Public limite_resultados As Integer
        Public check_DBA As Boolean
        Public check_CBA As Boolean
        Public check_EP As Boolean
        Public check_RV As Boolean
        Public raiz_semantica As Boolean
        Public orden_exacto As Boolean
    End Structure

End Class
