' Handles clicks inside the result pages shown in the form's tabs. When a clicked element's id
' carries a source code, the searched word and a Lucene document number, that document is read
' from the matching index and rendered, highlighted, into a new tab. acciones_webbrowser_dinamico
' attaches the click and mouse-move handlers again each time a browser finishes loading a page, so
' every generated page stays clickable. The helpers strip accents, mark matches with a highlight
' colour, turn the search text into a numeric error code and show a message box for that code.
' cambio_focus keeps focus_anterior and focus_actual in step with the selected tab and is called
' after each tab this file opens.
Imports Lucene.Net.Analysis
Imports Lucene.Net.Analysis.Ar
Imports Lucene.Net.Analysis.Br
Imports Lucene.Net.Analysis.Cjk
Imports Lucene.Net.Analysis.Cn
Imports Lucene.Net.Analysis.Compound
Imports Lucene.Net.Analysis.Compound.Hyphenation
Imports Lucene.Net.Analysis.Cz
Imports Lucene.Net.Analysis.De
Imports Lucene.Net.Analysis.El
Imports Lucene.Net.Analysis.Fa
Imports Lucene.Net.Analysis.Fr
Imports Lucene.Net.Analysis.Miscellaneous
Imports Lucene.Net.Analysis.Nl
Imports Lucene.Net.Analysis.Payloads
Imports Lucene.Net.Analysis.Position
Imports Lucene.Net.Analysis.Query
Imports Lucene.Net.Analysis.Ru
Imports Lucene.Net.Analysis.Shingle
Imports Lucene.Net.Analysis.Snowball
Imports Lucene.Net.Analysis.Standard
Imports Lucene.Net.Documents
Imports Lucene.Net.Index
Imports Lucene.Net.Store
Imports System.Drawing
Imports System.IO
Imports System.Web
Imports System.Text.RegularExpressions
Imports Lucene.Net.QueryParsers.Classic
Imports Lucene.Net.Search
Imports Lucene.Net.Util
Imports Lucene.Net.Search.Highlight
Imports Lucene.Net.Analysis.Tokenattributes


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'variables de configuracion

    Private Sub acciones_webbrowser_dinamico_click(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        Dim doc As HtmlDocument = DirectCast(sender, HtmlDocument)
        ' The clicked element is taken from the underlying mshtml window event rather than from e.
        Dim el As mshtml.IHTMLElement = doc.DomDocument.parentWindow.event.srcElement


        Dim myTabPage As TabPage

        ' Clickable ids are expected as source|word|docnumber, e.g. "rv|amor|1234" gives
        ' resultado(0)="rv", resultado(1)="amor" and resultado(2)="1234"; the split runs before
        ' the empty-id check below.
        Dim resultado() As String = Split(el.id, "|")
        myTabPage = TabControl1.SelectedTab
        ' The search options come from the tab that was clicked in, read before any new tab is
        ' added, so the opened document inherits that tab's settings.
        Dim busq As opciones_de_busqueda = tag_to_opciones_busqueda(myTabPage.Tag)

        If (el.id = "") Then
            Exit Sub
        End If

        ' Any id containing "hides" is ignored, even when it also has the source|word|docnumber
        ' shape.
        If el.id.IndexOf("hides") > -1 Then
            Exit Sub
        End If

        'Evento de abrir una capitulo 
        If (el.id <> "") Then

            ' The word is turned into query syntax using the current options; it is parsed later,
            ' and only when a new tab is actually opened.
            Dim word As String = palabra_to_query(resultado(1), busq)

            Dim dir As DirectoryInfo

            ' The first id part picks the index folder; an unknown code falls back to the EP
            ' index, but then none of the branches below matches, so nothing is opened.
            If resultado(0) = "ep" Then
                dir = New DirectoryInfo(lucenePath_EP)
            ElseIf resultado(0) = "rv" Then
                dir = New DirectoryInfo(lucenePath_RV)
            ElseIf resultado(0) = "cba" Then
                dir = New DirectoryInfo(lucenePath_CBA)
            ElseIf resultado(0) = "dba" Then
                dir = New DirectoryInfo(lucenePath_DBA)
            Else
                dir = New DirectoryInfo(lucenePath_EP)
            End If

            Dim directory As Lucene.Net.Store.Directory = FSDirectory.Open(dir)
            ' Spanish Snowball analyzer with the shared STOP_WORDS; the same analyzer goes to the
            ' query parser and to fragmento_highlight, so query terms and document terms are
            ' stemmed alike.
            Dim analyzer As New Snowball.SnowballAnalyzer(LuceneVersion.LUCENE_48, "Spanish", STOP_WORDS)
            Dim reader As IndexReader = IndexReader.Open(directory)

            Dim doc2 As Document
            ' resultado(2) is used as a Lucene document number for this reader; CInt throws if
            ' that part is not numeric.
            doc2 = reader.Document(CInt(resultado(2)))
            Dim return_value As Boolean = False

            ' Builds the tab title the same way crearTabNuevo receives it below, and a tab is
            ' created only when pestaña_repetida returns True; EP, DBA and CBA titles share the
            ' form "capitulo_num: libro (word)", while RV uses the book name plus chapter.
            If resultado(0) = "ep" Then
                return_value = pestaña_repetida(doc2.Get("capitulo_num") & ": " & analizar_longitud(doc2.Get("libro")) & " (" & analizar_longitud(resultado(1)) & ")", busq)
            ElseIf resultado(0) = "rv" Then
                ' For RV the libro field holds a book number, which get_libro_rv turns into the
                ' displayed name.
                return_value = pestaña_repetida(get_libro_rv(CInt(doc2.Get("libro"))) & " " & doc2.Get("capitulo"), busq)
            ElseIf resultado(0) = "dba" Then
                return_value = pestaña_repetida(doc2.Get("capitulo_num") & ": " & analizar_longitud(doc2.Get("libro")) & " (" & analizar_longitud(resultado(1)) & ")", busq)
            ElseIf resultado(0) = "cba" Then
                return_value = pestaña_repetida(doc2.Get("capitulo_num") & ": " & analizar_longitud(doc2.Get("libro")) & " (" & analizar_longitud(resultado(1)) & ")", busq)
            End If

            'probar EP
            If return_value = True And resultado(0) = "ep" Then
                ' Cleared on the options object before crearTabNuevo, so the new tab is created
                ' with resultados set to False.
                busq.resultados = False
                crearTabNuevo(doc2.Get("capitulo_num") & ": " & analizar_longitud(doc2.Get("libro")) & " (" & analizar_longitud(resultado(1)) & ")", busq, True)
                Dim parser2 As New QueryParser(LuceneVersion.LUCENE_48, "texto", analyzer)
                ' The query is rebuilt on field "texto" only to feed the highlighter; it is not
                ' run against the index here.
                Dim Query As Query = parser2.Parse(word)

                Dim exacto As String
                'miramos si tiene que resaltar orden exacto o no    
                If busq.orden_exacto = True Then
                    ' With exact order the phrase as typed is highlighted first; the string
                    ' "FALSE" is the sentinel for no exact match, and it falls back to term-based
                    ' highlighting with the parsed query.
                    exacto = fragmento_highlight_exacto(doc2.Get("texto"), resultado(1), True)
                    If exacto = "FALSE" Then
                        exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                    End If

                Else
                    exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                End If

                ' Stored text uses CRLF line breaks, which become HTML breaks for the browser.
                Dim exacto2 As String = Replace(exacto, vbCrLf, "<br />")

                Dim navegador_nuevo As WebBrowser
                ' Relies on crearTabNuevo having appended the new tab at the end with its
                ' WebBrowser as first control; otherwise the cast fails or targets the wrong tab.
                navegador_nuevo = DirectCast(TabControl1.Controls((TabControl1.TabPages.Count) - 1).Controls(0), WebBrowser)
                ' path_header1 is an HTML template with #BDID#, #BBDD#, #LIBRO#, #CAPITULO# and
                ' #PALABRA# placeholders, read again from disk on every click.
                Dim reader2 As New StreamReader(path_header1)
                Dim html As String = reader2.ReadToEnd()
                reader2.Close()

                ' #BDID# receives "true|ep|libro|docnumber", so the page keeps the source and
                ' document number it was built from.
                html = html.Replace("#BDID#", "true|ep|" & doc2.Get("libro") & "|" & resultado(2))
                html = html.Replace("#BBDD#", "Espíritu de Profecía")
                html = html.Replace("#LIBRO#", doc2.Get("libro"))
                html = html.Replace("#CAPITULO#", doc2.Get("capitulo"))
                html = html.Replace("#PALABRA#", "<strong><font style=""background-color:#66FFFF"">" + resultado(1) + "</font></strong>")
                html = html & "<br><br><font size=""4"" face=""Calibri""><center><strong><font color=""#0E55A3"">" & doc2.Get("capitulo") & "</font></strong></center></font><br><br><font size=""3"" face=""Calibri"">" & exacto2 & "</font>"
                ' Setting DocumentText loads a new document, which fires DocumentCompleted and
                ' attaches the click handlers again through acciones_webbrowser_dinamico.
                navegador_nuevo.DocumentText = html
                ' The new tab is selected first, so cambio_focus records it as the current index
                ' and sets the toolbar state for it.
                TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                cambio_focus()

            ElseIf return_value = True And resultado(0) = "rv" Then
                busq.resultados = False
                crearTabNuevo(get_libro_rv(CInt(doc2.Get("libro"))) & " " & doc2.Get("capitulo"), busq, True)
                Dim parser2 As New QueryParser(LuceneVersion.LUCENE_48, "texto", analyzer)
                Dim Query As Query = parser2.Parse(word)

                Dim exacto As String
                'miramos si tiene que resaltar orden exacto o no    
                If busq.orden_exacto = True Then
                    exacto = fragmento_highlight_exacto(doc2.Get("texto"), resultado(1), True)
                    If exacto = "FALSE" Then
                        exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                    End If

                Else
                    exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                End If

                Dim exacto2 As String = Replace(exacto, vbCrLf, "<br />")

                Dim navegador_nuevo As WebBrowser
                navegador_nuevo = DirectCast(TabControl1.Controls((TabControl1.TabPages.Count) - 1).Controls(0), WebBrowser)
                Dim reader2 As New StreamReader(path_header1)
                Dim html As String = reader2.ReadToEnd()
                reader2.Close()

                html = html.Replace("#BDID#", "true|rv|" & doc2.Get("libro") & "|" & resultado(2))
                html = html.Replace("#BBDD#", "Biblia Reina Valera 1960")
                ' The header shows the book name, while #BDID# above still stores the numeric book
                ' code.
                html = html.Replace("#LIBRO#", get_libro_rv(CInt(doc2.Get("libro"))))
                html = html.Replace("#CAPITULO#", doc2.Get("capitulo"))
                html = html.Replace("#PALABRA#", "<strong><font style=""background-color:#66FFFF"">" + resultado(1) + "</font></strong>")
                html = html & "<br><br><font size=""4"" face=""Calibri""><center><strong><font color=""#0E55A3"">" & get_libro_rv(CInt(doc2.Get("libro"))) & " " & doc2.Get("capitulo") & "</font></strong></center></font><br><br><font size=""3"" face=""Calibri"">" & exacto2 & "</font>"
                navegador_nuevo.DocumentText = html
                TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                cambio_focus()

            ElseIf return_value = True And resultado(0) = "dba" Then
                busq.resultados = False
                crearTabNuevo(doc2.Get("capitulo_num") & ": " & analizar_longitud(doc2.Get("libro")) & " (" & analizar_longitud(resultado(1)) & ")", busq, True)
                Dim parser2 As New QueryParser(LuceneVersion.LUCENE_48, "texto", analyzer)
                Dim Query As Query = parser2.Parse(word)

                Dim exacto As String
                'miramos si tiene que resaltar orden exacto o no    
                If busq.orden_exacto = True Then
                    exacto = fragmento_highlight_exacto(doc2.Get("texto"), resultado(1), True)
                    If exacto = "FALSE" Then
                        exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                    End If

                Else
                    exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                End If

                Dim exacto2 As String = Replace(exacto, vbCrLf, "<br />")

                'modificaciones del diccionario biblico adventista
                exacto2 = exacto2.Replace("#INDEF#", "<table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""6""><tr><td width=""100%"" bgcolor=""#D9E8F9""><font face =""Calibri"" color=""#284E77"" size=""2"">")
                ' Dictionary text marks definitions with #INDEF# and #OUTDEF#; after the CRLF
                ' replacement they become the opening and closing of a shaded table box.
                exacto2 = exacto2.Replace("#OUTDEF#", "</font></td></tr></table>")

                Dim navegador_nuevo As WebBrowser
                navegador_nuevo = DirectCast(TabControl1.Controls((TabControl1.TabPages.Count) - 1).Controls(0), WebBrowser)
                Dim reader2 As New StreamReader(path_header1)
                Dim html As String = reader2.ReadToEnd()
                reader2.Close()

                html = html.Replace("#BDID#", "true|dba|" & doc2.Get("libro") & "|" & resultado(2))
                html = html.Replace("#BBDD#", "Diccionario Bíblico Adventista")
                html = html.Replace("#LIBRO#", doc2.Get("libro"))
                html = html.Replace("#CAPITULO#", doc2.Get("capitulo"))
                html = html.Replace("#PALABRA#", "<strong><font style=""background-color:#66FFFF"">" + resultado(1) + "</font></strong>")
                ' The book banner is shown for every dictionary entry except the introduction
                ' page.
                If doc2.Get("libro") <> "Introducción e instrucciones de uso" Then
                    html = html & "<br /><br /><font size=""9"" face=""Calibri"" color=""#284E77"" style=""background-color:#D9E2F9"">" & doc2.Get("libro") & "</font>"
                End If
                html = html & "<br><br><font size=""4"" face=""Calibri""><center><strong><font color=""#0E55A3"">" & doc2.Get("capitulo") & "</font></strong></center></font><br><br><font size=""3"" face=""Calibri"">" & exacto2 & "</font>"
                navegador_nuevo.DocumentText = html
                TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                cambio_focus()

            ElseIf return_value = True And resultado(0) = "cba" Then
                busq.resultados = False
                crearTabNuevo(doc2.Get("capitulo_num") & ": " & analizar_longitud(doc2.Get("libro")) & " (" & analizar_longitud(resultado(1)) & ")", busq, True)
                Dim parser2 As New QueryParser(LuceneVersion.LUCENE_48, "texto", analyzer)
                Dim Query As Query = parser2.Parse(word)

                Dim exacto As String
                'miramos si tiene que resaltar orden exacto o no    
                If busq.orden_exacto = True Then
                    exacto = fragmento_highlight_exacto(doc2.Get("texto"), resultado(1), True)
                    If exacto = "FALSE" Then
                        exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                    End If

                Else
                    exacto = fragmento_highlight(doc2.Get("texto"), Query, reader, analyzer, True)
                End If

                Dim exacto2 As String = Replace(exacto, vbCrLf, "<br />")

                Dim navegador_nuevo As WebBrowser
                navegador_nuevo = DirectCast(TabControl1.Controls((TabControl1.TabPages.Count) - 1).Controls(0), WebBrowser)
                Dim reader2 As New StreamReader(path_header1)
                Dim html As String = reader2.ReadToEnd()
                reader2.Close()

                html = html.Replace("#BDID#", "true|cba|" & doc2.Get("libro") & "|" & resultado(2))
                html = html.Replace("#BBDD#", "Comentario Bíblico Adventista")
                html = html.Replace("#LIBRO#", doc2.Get("libro"))
                html = html.Replace("#CAPITULO#", doc2.Get("capitulo"))
                html = html.Replace("#PALABRA#", "<strong><font style=""background-color:#66FFFF"">" + resultado(1) + "</font></strong>")
                ' Only CBA documents add a section banner; under VB string comparison a missing
                ' field (Nothing) equals "" and is skipped too.
                If doc2.Get("seccion") <> "" Then
                    html = html & "<br /><br /><font size=""4"" face=""Calibri"" style=""background-color:#D9E2F9"">" & doc2.Get("seccion") & "</font><br>"
                End If
                html = html & "<br><br><font size=""4"" face=""Calibri""><center><strong><font color=""#0E55A3"">" & doc2.Get("capitulo") & "</font></strong></center></font><br><br><font size=""3"" face=""Calibri"">" & exacto2 & "</font>"
                navegador_nuevo.DocumentText = html
                TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
                cambio_focus()
            End If
            ' The reader and directory are opened per click and released here whether or not a tab
            ' was opened.
            reader.Dispose()
            directory.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' DocumentCompleted handler for result browsers; each load gives the browser a new Document
    ''' object, so the click and mouse-move handlers are attached to it again.
    ''' </summary>
    Private Sub acciones_webbrowser_dinamico(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim navegador As WebBrowser = DirectCast(sender, WebBrowser)
        AddHandler navegador.Document.Click, AddressOf acciones_webbrowser_dinamico_click
        AddHandler navegador.Document.MouseMove, AddressOf webbrowser_mousemove

        ' Tree and button state are refreshed after each page finishes loading.
        actualizar_tree()
        deshabilitar_botones()

    End Sub

    ''' <summary>
    ''' Gives the page focus as soon as the pointer moves over it, so it receives keyboard and wheel
    ''' input without a prior click.
    ''' </summary>
    Private Sub webbrowser_mousemove(ByVal sender As Object, ByVal e As HtmlElementEventArgs)
        Dim doc As HtmlDocument = DirectCast(sender, HtmlDocument)
        doc.Focus()

    End Sub

    ''' <summary>
    ''' Maps lowercase accented vowels and ñ one character to one character, so the result keeps the
    ''' input's length, e.g. "canción" (7) becomes "cancion" (7); uppercase accented letters such as
    ''' "Á" are left as they are.
    ''' </summary>
    Private Function quitar_acentos(ByVal texto As String) As String
        Dim acentes_a As New Regex("[àáâãäå]")
        Dim acentes_e As New Regex("[èéêë]")
        Dim acentes_i As New Regex("[ìíîï]")
        Dim acentes_o As New Regex("[òóôõö]")
        Dim acentes_u As New Regex("[ùúûü]")
        Dim acentes_n As New Regex("[ñ]")
        texto = acentes_a.Replace(texto, "a")
        texto = acentes_e.Replace(texto, "e")
        texto = acentes_i.Replace(texto, "i")
        texto = acentes_o.Replace(texto, "o")
        texto = acentes_u.Replace(texto, "u")
        texto = acentes_n.Replace(texto, "n")
        Return texto
    End Function

    ''' <summary>
    ''' The return value is always 0.
    ''' </summary>
    Private Function cambio_focus()

        ' Shifts the last recorded tab index into focus_anterior before storing the newly selected
        ' one, so the call has to come after SelectedIndex has changed.
        focus_anterior = focus_actual
        focus_actual = TabControl1.SelectedIndex

        actualizar_tree()
        deshabilitar_botones()

        actualizar_informacion()

        ' ToolStripButton7 and ToolStripButton8 are disabled on the first tab (index 0) and
        ' enabled on any other.
        If TabControl1.SelectedIndex <> 0 Then
            ToolStripButton7.Enabled = True
            ToolStripButton8.Enabled = True
        Else
            ToolStripButton7.Enabled = False
            ToolStripButton8.Enabled = False
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Wraps matches of palabra_busqueda in cadena_original with the highlight markup, ignoring
    ''' case and the accents quitar_acentos removes; with no match the original string is returned
    ''' unchanged.
    ''' </summary>
    Private Function resultado_formateado(ByVal cadena_original As String, ByVal palabra_busqueda As String)
        Dim return_value As String = ""
        Dim cont As Integer = 0
        Dim pos_act As Integer = 0
        ' Positions are found in the accent-stripped copy and reused on the original, which works
        ' because quitar_acentos never changes the length.
        Dim cadena_sin_acentos As String = quitar_acentos(cadena_original)
        Dim palabra_details_act As String
        Dim palabra_sin_acentos As String = quitar_acentos(palabra_busqueda)
        return_value = cadena_original

        ' Example: original "Canción y cancion" and search "cancion" give matches at 0 and 10 in
        ' the stripped copy; "Canción" and "cancion" are each the first ordinal occurrence at
        ' their position, so both spellings get wrapped.
        While cadena_sin_acentos.IndexOf(palabra_sin_acentos, pos_act, StringComparison.CurrentCultureIgnoreCase) > -1
            pos_act = cadena_sin_acentos.IndexOf(palabra_sin_acentos, pos_act, StringComparison.CurrentCultureIgnoreCase)

            ' Replace wraps every occurrence of this exact spelling, not only the one at pos_act, so
            ' it runs only at the first occurrence of each spelling.
            palabra_details_act = cadena_original.Substring(pos_act, palabra_busqueda.Length)
            If cadena_original.IndexOf(palabra_details_act, StringComparison.Ordinal) = pos_act Then return_value = return_value.Replace(palabra_details_act, "<strong><font style=""background-color:#66FFFF"">" + palabra_details_act + "</font></strong>")
            ' The search resumes after the match, so overlapping occurrences are not counted.
            pos_act = pos_act + palabra_busqueda.Length
            ' cont is tested before it is incremented, so at most 16 matches are processed (cont 0
            ' through 15) before the loop stops.
            If cont >= 15 Then
                Exit While
            End If
            cont = cont + 1

        End While

        Return return_value


    End Function

    ''' <summary>
    ''' Returns -1 for an accepted search, otherwise an error code that mensaje_de_error turns into
    ''' a message.
    ''' </summary>
    Private Function comprobar_busqueda(ByVal palabra As String)

        'se comprueba si la busqueda es valida, error= 1-> error 1, etc
        'El -1 es fundamental en las siguientes compraciones para que devuelva siempre un valor
        Dim return_value As Integer = -1

        ' Tests run in order and the first hit wins, so quote-like characters give 1 even for
        ' short text, e.g. "'a" gives 1, not 3.
        If palabra.IndexOf("'") > -1 Or palabra.IndexOf("""") > -1 Or palabra.IndexOf("`") > -1 Or palabra.IndexOf("´") > -1 Then
            return_value = 1
        ElseIf palabra.IndexOf("%") > -1 Or palabra.IndexOf("&") > -1 Or palabra.IndexOf("^") > -1 Or palabra.IndexOf("~") > -1 Or
               palabra.IndexOf(":") > -1 Or palabra.IndexOf("#") > -1 Or palabra.IndexOf("|") > -1 Or palabra.IndexOf("@") > -1 Then
            ' Any of % & ^ ~ : # | @ gives 2, e.g. "a:b" gives 2 before its length is checked.
            return_value = 2
        ElseIf palabra = "" Or palabra.Length <= 2 Then
            ' Text of two characters or fewer gives 3, e.g. "fe"; the empty string is already
            ' caught by the length test.
            return_value = 3
        Else
            ' Only text that passed every test above reaches -1.
            return_value = -1
        End If


        Return return_value
    End Function

    ''' <summary>
    ''' Shows the message for a code from comprobar_busqueda; -1 and any unlisted code show nothing,
    ''' and the function always returns 0.
    ''' </summary>
    Private Function mensaje_de_error(ByVal error_generado As Integer)
        Select Case error_generado
            Case 1
                MsgBox("Error en el campo de búsqueda. Evite usar comillas simples ' o dobles "". Para una búsqueda más concreta utilice el panel izquierdo.", , "Error en la búsqueda")
            Case 2
                MsgBox("Error en el campo de búsqueda. Ha introducido carácteres no permitidos", , "Error en la búsqueda")
            Case 3
                MsgBox("Error en el campo de búsqueda. La palabra de búsqueda es demasiado corta o nula", , "Error en la búsqueda")
            ' The warning for code 5 is never produced by comprobar_busqueda, which returns only
            ' -1, 1, 2 or 3.
            Case 5
                MsgBox("Su búsqueda no contiene suficientes palabras relevantes para realizar una búsqueda exacta. La búsqueda podría dar resultados incorrectos", , "Advertencia de búsqueda")
        End Select

        Return 0
    End Function


End Class
