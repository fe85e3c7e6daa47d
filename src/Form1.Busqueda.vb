' Runs the quick and advanced searches over four Lucene indexes and turns the hits into an HTML
' page shown in a WebBrowser on its own tab. The quick-search handlers fill a fixed set of
' options, call crearTabNuevo to append a tab holding a WebBrowser, then pass that last tab's
' browser and index to mostrar_resultados. mostrar_resultados opens a reader and searcher for
' every index on each call, runs the parsed query against the checked sources and fills an HTML
' template once per hit. It then closes the readers and directories and switches the TabControl to
' the results tab.
Imports Lucene.Net
Imports Lucene.Net.Store
Imports Lucene.Net.Index
Imports Lucene.Net.Analysis
Imports Lucene.Net.QueryParsers.Classic
Imports Lucene.Net.Search
Imports Lucene.Net.Documents
Imports System.Runtime.InteropServices.Marshal
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Mis funciones"

    ''' <summary>
    ''' Searches the checked sources, builds one HTML page with a summary table and one section per
    ''' source, shows it in the given browser and selects the tab. Readers and searchers are opened
    ''' anew on each call, and the readers and directories are closed once the page is built.
    ''' </summary>
    Private Sub mostrar_resultados(ByVal palabra As String, ByVal navegador As WebBrowser, ByVal pestaña As Integer, ByVal opciones As opciones_de_busqueda)

        'ESTABLECEMOS LAS VARIABLES
        Dim analizador As Analyzer
        Dim parserquery As QueryParser
        Dim searchercba, searcherdba, searcherep, searcherrv As IndexSearcher
        Dim frasevariable As String
        ' The query text comes from palabra_to_query, which receives the options, so the same word
        ' can yield a different query for exact order or any order. Every source parses this same
        ' text with the default field texto.
        Dim palabra_query As String = palabra_to_query(palabra, opciones)
        ' Only the EP search gets the explicit texto: prefix. The book exclusions below are
        ' appended to this string alone, so they never reach the other three sources.
        Dim queryString_ep As String = "texto:" & palabra_query
        Dim queryResultscba, queryResultsdba, queryResultsep, queryResultsrv As TopDocs
        Dim documento_ep, documento_rv, documento_dba, documento_cba As Document
        Dim consulta, queryep_todos As Query
        Dim dir_ep, dir_rv, dir_dba, dir_cba As DirectoryInfo
        Dim todosreemplazo As String
        Dim html_resultados As String
        Dim reader_ep, reader_rv, reader_dba, reader_cba As IndexReader
        Dim html_todoslosdoc As String
        Dim pagestring As String
        Dim fsd, rsd, dbasd, cbasd As Store.Directory
        Dim displayresult As System.IO.StreamReader

        '-----------------------------------------------------------------

        'REALIZAMOS LA BÚSQUEDA


        '-------------------------------------------------------

        'TEXTOS DEL ESPÍRITU DE PROFECÍA

        If opciones.check_EP = True Then
            ' Each checked entry in Dialog2's list becomes a NOT libro:"name" clause on the EP
            ' query. For example, a query of fe with one book checked becomes texto:fe NOT
            ' libro:"that book". The item is placed between the quotes exactly as it appears in
            ' the list.
            For Each item As Object In Dialog2.CheckedListBox1.CheckedItems
                queryString_ep += " NOT libro:""" & item & """"
            Next
        End If
        ' In exact-order mode, a word that analizar_palabra rejects shows message 5, but execution
        ' carries on into the search below.
        If analizar_palabra(palabra) = False And opciones.orden_exacto = True Then
            mensaje_de_error(5)
        End If
        analizador = New Lucene.Net.Analysis.Snowball.SnowballAnalyzer(Lucene.Net.Util.LuceneVersion.LUCENE_48, "Spanish", Palabras_constantes.STOP_WORDS)
        'Analizamos el Filtro Raiz Semántica
        If opciones.raiz_semantica = False Then
            'Declaramos el fichero de donde debe leer
            dir_ep = New DirectoryInfo(lucenePath_EP_ST)
            dir_rv = New DirectoryInfo(lucenePath_RV_ST)
            dir_dba = New DirectoryInfo(lucenePath_DBA_ST)
            dir_cba = New DirectoryInfo(lucenePath_CBA_ST)
            ' All four directories and readers are opened whether or not their source is checked,
            ' and all four are disposed at the end. Each index folder must therefore exist even
            ' when its source is unchecked.
            fsd = FSDirectory.Open(dir_ep)
            rsd = FSDirectory.Open(dir_rv)
            dbasd = FSDirectory.Open(dir_dba)
            cbasd = FSDirectory.Open(dir_cba)
            'Usamos el CIAIAnalyser para analizar y tokenizar
            analizador = New MassiveAnalyzer.CIAIAnalyser()
            'Leemos todos los documentos
            reader_ep = IndexReader.Open(fsd)
            ' The readers are read-only; IndexReader.Open throws when the
            ' directory holds no index.
            reader_rv = IndexReader.Open(rsd)
            reader_dba = IndexReader.Open(dbasd)
            reader_cba = IndexReader.Open(cbasd)

            'Abrimos los indexadores
            searcherep = New Lucene.Net.Search.IndexSearcher(reader_ep)
            searcherrv = New Lucene.Net.Search.IndexSearcher(reader_rv)
            searcherdba = New Lucene.Net.Search.IndexSearcher(reader_dba)
            searchercba = New Lucene.Net.Search.IndexSearcher(reader_cba)
        ElseIf opciones.raiz_semantica = True Then
            'Declaramos el fichero de donde debe leer
            dir_ep = New DirectoryInfo(lucenePath_EP)
            dir_rv = New DirectoryInfo(lucenePath_RV)
            dir_dba = New DirectoryInfo(lucenePath_DBA)
            dir_cba = New DirectoryInfo(lucenePath_CBA)
            fsd = FSDirectory.Open(dir_ep)
            rsd = FSDirectory.Open(dir_rv)
            dbasd = FSDirectory.Open(dir_dba)
            cbasd = FSDirectory.Open(dir_cba)
            'Usamos el SnowballAnalyser con el idioma español para analizar y tokenizar
            analizador = New Lucene.Net.Analysis.Snowball.SnowballAnalyzer(Lucene.Net.Util.LuceneVersion.LUCENE_48, "Spanish", Palabras_constantes.STOP_WORDS)
            'Leemos los documentos de los indexadores
            reader_ep = IndexReader.Open(fsd)
            reader_rv = IndexReader.Open(rsd)
            reader_dba = IndexReader.Open(dbasd)
            reader_cba = IndexReader.Open(cbasd)
            'Abrimos los indexadores
            searcherep = New Lucene.Net.Search.IndexSearcher(reader_ep)
            searcherrv = New Lucene.Net.Search.IndexSearcher(reader_rv)
            searcherdba = New Lucene.Net.Search.IndexSearcher(reader_dba)
            searchercba = New Lucene.Net.Search.IndexSearcher(reader_cba)
        Else
            'Declaramos el fichero de donde debe leer
            dir_ep = New DirectoryInfo(lucenePath_EP)
            dir_rv = New DirectoryInfo(lucenePath_RV)
            dir_dba = New DirectoryInfo(lucenePath_DBA)
            dir_cba = New DirectoryInfo(lucenePath_CBA)
            fsd = FSDirectory.Open(dir_ep)
            rsd = FSDirectory.Open(dir_rv)
            dbasd = FSDirectory.Open(dir_dba)
            cbasd = FSDirectory.Open(dir_cba)
            'Usamos el SnowballAnalyser con el idioma español para analizar y tokenizar
            analizador = New Lucene.Net.Analysis.Snowball.SnowballAnalyzer(Lucene.Net.Util.LuceneVersion.LUCENE_48, "Spanish", Palabras_constantes.STOP_WORDS)
            'Leemos los documentos de los indexadores
            reader_ep = IndexReader.Open(fsd)
            reader_rv = IndexReader.Open(rsd)
            reader_dba = IndexReader.Open(dbasd)
            reader_cba = IndexReader.Open(cbasd)
            'Abrimos los indexadores
            searcherep = New Lucene.Net.Search.IndexSearcher(reader_ep)
            searcherrv = New Lucene.Net.Search.IndexSearcher(reader_rv)
            searcherdba = New Lucene.Net.Search.IndexSearcher(reader_dba)
            searchercba = New Lucene.Net.Search.IndexSearcher(reader_cba)
        End If

        'Establecemos el parser
        parserquery = New QueryParser(Lucene.Net.Util.LuceneVersion.LUCENE_48, "texto", analizador)
        ' consulta is the query without exclusions. It drives the RV, DBA and CBA searches and all
        ' the highlight calls.
        consulta = parserquery.Parse(palabra_query)
        ' Only the EP search uses this query with the book exclusions; RV, DBA, CBA and every
        ' highlighter use consulta, which has no NOT libro clauses.
        queryep_todos = parserquery.Parse(queryString_ep)

        'Hacemos la BÚSQUEDA Y GUARDAMOS LA LISTA EN LOS DIFERENTES
        'SCOREDOCS
        Dim numero_totales_ep As Integer = 0
        Dim numero_totales_rv As Integer = 0
        Dim numero_totales_dba As Integer = 0
        Dim numero_totales_cba As Integer = 0
        Dim texto_total_hits_footer As String = ""

        If opciones.check_EP = True Then
            ' Search returns at most limite_resultados top documents, while totalHits counts every
            ' match. The footer therefore shows the full count, followed by the figure minimo
            ' derives from that count and the limit.
            queryResultsep = searcherep.Search(queryep_todos, opciones.limite_resultados)
            numero_totales_ep = queryResultsep.totalHits
            texto_total_hits_footer = texto_total_hits_footer & "<tr><td><font face=""Calibri"" size=""2""><strong>RESULTADOS TOTALES ESPÍRITU DE PROFECÍA: </strong></font></td><td><div align=""center""><font face=""Calibri"" size=""2"">" & numero_totales_ep & " (mostrando " & minimo(numero_totales_ep, opciones.limite_resultados) & ")</font></div></td></tr>"
        End If
        If opciones.check_RV = True Then
            queryResultsrv = searcherrv.Search(consulta, opciones.limite_resultados)
            numero_totales_rv = queryResultsrv.totalHits
            texto_total_hits_footer = texto_total_hits_footer & "<tr><td><font face=""Calibri"" size=""2""><strong>RESULTADOS TOTALES BIBLIA REINA VALERA 1960: </strong></font></td><td><div align=""center""><font face=""Calibri"" size=""2"">" & numero_totales_rv & " (mostrando " & minimo(numero_totales_rv, opciones.limite_resultados) & ")</font></div></td></tr>"
        End If
        If opciones.check_DBA = True Then
            queryResultsdba = searcherdba.Search(consulta, opciones.limite_resultados)
            numero_totales_dba = queryResultsdba.totalHits
            texto_total_hits_footer = texto_total_hits_footer & "<tr><td><font face=""Calibri"" size=""2""><strong>RESULTADOS TOTALES DICCIONARIO BÍBLICO ADVENTISTA: </strong></font></td><td><div align=""center""><font face=""Calibri"" size=""2"">" & numero_totales_dba & " (mostrando " & minimo(numero_totales_dba, opciones.limite_resultados) & ")</font></div></td></tr>"
        End If
        If opciones.check_CBA = True Then
            queryResultscba = searchercba.Search(consulta, opciones.limite_resultados)
            numero_totales_cba = queryResultscba.totalHits
            texto_total_hits_footer = texto_total_hits_footer & "<tr><td><font face=""Calibri"" size=""2""><strong>RESULTADOS TOTALES COMENTARIO BÍBLICO ADVENTISTA: </strong></font></td><td><div align=""center""><font face=""Calibri"" size=""2"">" & numero_totales_cba & " (mostrando " & minimo(numero_totales_cba, opciones.limite_resultados) & ")</font></div></td></tr>"
        End If

        'Generamos el html resultados 
        Dim contador_general_resultados As Integer = 0
        ' The per-hit template is read once into pagestring. Each hit fills a fresh copy of it
        ' through the placeholders #ENCONTRADO#, #ID#, #REF# and #TEXTO#.
        displayresult = New System.IO.StreamReader(path_displayresults)
        pagestring = displayresult.ReadToEnd
        displayresult.Close()
        html_todoslosdoc = pagestring

        Dim tiporesultado As String = ""
        ' The mode label is built from the two flags. The first part names the word order and the
        ' second, shown in orange, says whether root or exact matching was used.
        If opciones.orden_exacto = False Then
            tiporesultado = "Palabras de búsqueda en cualquier orden"
        ElseIf opciones.orden_exacto = True Then
            tiporesultado = "Palabras de búsqueda en orden exacto"
        End If
        If opciones.raiz_semantica = True Then
            tiporesultado = tiporesultado & " <font color=""#E87711"">(coincidencia por raiz semántica)</font>"
        ElseIf opciones.raiz_semantica = False Then
            tiporesultado = tiporesultado & " <font color=""#E87711"">(coincidencia semántica exacta)</font>"
        End If

        ' The summary table comes first on the page. It shows the mode, the search term exactly as
        ' typed, and one totals row per checked source.
        html_resultados = "<font face=""Calibri"" size=""2""><table width=""100%"" border=""1"" cellpadding=""5"" cellspacing=""0"" bordercolor=""#8791D1"" bgcolor=""#DEE4FE""><tr><td width=""51%"" height=""15""><font face=""Calibri"" size=""2""><strong>MODO DE BÚSQUEDA:</strong></font></td><td width=""49%""><div align=""center""><font face=""Calibri"" size=""2""><strong>" & tiporesultado & "</strong></font></div></td></tr><tr><td><font face=""Calibri"" size=""2""><strong>TÉRMINO DE BÚSQUEDA:<br></strong></font></td><td><div align=""center""><font face=""Calibri"" size=""2"" style=""background-color:#66FFFF"">" & palabra & "</font></div></td></tr>" & texto_total_hits_footer & "</table>"
        If opciones.check_EP = True Then
            ' The section header with its Ocultar checkbox appears only when there are hits. The
            ' wrapping div is always emitted, so an empty section produces an empty div. The
            ' checkbox hides or shows the div whose id matches the one in its onClick script.
            If queryResultsep.totalHits <> 0 Then
                html_resultados = html_resultados & "<br><table width=""100%"" height=""5"" border=""1"" cellspacing=""0"" cellpadding=""7"" bordercolor=""#0E55A3""><tr><td width=""100%"" bgcolor=""#F8F7D6""><table width=""91%"" border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td width=""11%""><label><input type=""checkbox"" name=""checkbox"" value=""checkbox"" onClick=""javascript: if (this.checked==1){document.getElementById('hides').style.display = 'none';} else {document.getElementById('hides').style.display = 'block';}"" ><font face=""Calibri"" size=""2""><strong>Ocultar</strong></font></label></td><td width=""89%""><div align=""center""><font color =""#0E55A3"" face=""Calibri"" size=""3""><strong>BÚSQUEDAS EN EL ESPÍRITU DE PROFECÍA</strong></font></div></td></tr></table></td></tr></table><br><br>"
            End If
            html_resultados = html_resultados & "<div id=""hides"">"
            ' Hits are taken in the score order that Search returns. Each ScoreDoc.doc is an
            ' index-local document number, which is used to load the stored fields.
            For Each resultado As ScoreDoc In queryResultsep.scoreDocs
                'Obtenemos el número de resultado
                documento_ep = searcherep.Doc(resultado.doc) 'Recuperamos para saber su contenido
                ' A single counter runs across all four sections, so #ID# is unique on the page.
                ' For example, three EP hits take IDs 1 to 3 and the first RV hit gets 4.
                contador_general_resultados = contador_general_resultados + 1
                todosreemplazo = html_todoslosdoc.Replace("#ENCONTRADO#", "<font size=""2""><strong>LIBRO: </strong></font><font size=""2"" color=""#C24B03""> " & documento_ep.Get("libro") & " </font><font size=""2""><br><strong>CAPÍTULO: </strong></font><font size=""2"" color=""#C24B03"">  " & documento_ep.Get("capitulo") & "</font>")
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#ID#", contador_general_resultados)
                ' #REF# packs the source code, the typed word, the document number and the
                ' exact-order flag, which prints as True or False. For example, the word amor on
                ' document 12 in any-order mode gives ep|amor|12|False.
                todosreemplazo = todosreemplazo.Replace("#REF#", "ep|" & palabra & "|" & resultado.doc & "|" & opciones.orden_exacto)
                ' In exact-order mode, fragmento_highlight_exacto is tried first on the raw text
                ' and the typed word. When it returns the string FALSE, the fragment falls back to
                ' the query-based highlighter that uses this source's reader and the chosen
                ' analyzer.
                If opciones.orden_exacto = True Then
                    frasevariable = fragmento_highlight_exacto(documento_ep.Get("texto"), palabra, False)
                    If frasevariable = "FALSE" Then frasevariable = fragmento_highlight(documento_ep.Get("texto"), consulta, reader_ep, analizador, False)
                Else
                    frasevariable = fragmento_highlight(documento_ep.Get("texto"), consulta, reader_ep, analizador, False)
                End If
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#TEXTO#", frasevariable)
                html_resultados = html_resultados & todosreemplazo
                ' Resetting the working copy to the untouched template is required. Without it,
                ' the next hit would find no placeholders left and would repeat this hit's text.
                html_todoslosdoc = pagestring
            Next
            html_resultados = html_resultados & "</div>"
        End If

        'Versículos de la Bilbia
        If opciones.check_RV = True Then
            If queryResultsrv.totalHits <> 0 Then
                html_resultados = html_resultados & "<br><table width=""100%"" height=""5"" border=""1"" cellspacing=""0"" cellpadding=""7"" bordercolor=""#0E55A3""><tr><td width=""100%"" bgcolor=""#F8F7D6""><table width=""91%"" border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td width=""11%""><label><input type=""checkbox"" name=""checkbox"" value=""checkbox"" onClick=""javascript: if (this.checked==1){document.getElementById('hidesRV').style.display = 'none';} else {document.getElementById('hidesRV').style.display = 'block';}"" ><font face=""Calibri"" size=""2""><strong>Ocultar</strong></font></label></td><td width=""89%""><div align=""center""><font color =""#0E55A3"" face=""Calibri"" size=""3""><strong>BÚSQUEDAS EN LA BIBLIA REINA VALERA 1960</strong></font></div></td></tr></table></td></tr></table><br><br>"
            End If
            html_resultados = html_resultados & "<div id=""hidesRV"">"
            For Each resultado As ScoreDoc In queryResultsrv.scoreDocs
                'Obtenemos el número de resultado
                documento_rv = searcherrv.Doc(resultado.doc) 'Recuperamos para saber su contenido
                contador_general_resultados = contador_general_resultados + 1
                ' RV stores the book as a number, which CInt converts and get_libro_rv turns into
                ' the displayed book name. A non-numeric libro value would make CInt throw.
                todosreemplazo = html_todoslosdoc.Replace("#ENCONTRADO#", "<font size=""2""><strong>LIBRO: </strong></font><font size=""2"" color=""#C24B03""> " & Palabras_constantes.get_libro_rv(CInt(documento_rv.Get("libro"))) & " </font><font size=""2""><strong>CAPÍTULO: </strong></font><font size=""2"" color=""#C24B03"">  " & documento_rv.Get("capitulo") & "</font>")
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#ID#", contador_general_resultados)
                ' The same #REF# layout is used with the rv prefix. Only the first field tells the
                ' sources apart, because document numbers repeat across indexes.
                todosreemplazo = todosreemplazo.Replace("#REF#", "rv|" & palabra & "|" & resultado.doc & "|" & opciones.orden_exacto)
                If opciones.orden_exacto = True Then
                    frasevariable = fragmento_highlight_exacto(documento_rv.Get("texto"), palabra, False)
                    If frasevariable = "FALSE" Then frasevariable = fragmento_highlight(documento_rv.Get("texto"), consulta, reader_rv, analizador, False)
                Else
                    frasevariable = fragmento_highlight(documento_rv.Get("texto"), consulta, reader_rv, analizador, False)
                End If
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#TEXTO#", frasevariable)
                html_resultados = html_resultados & todosreemplazo
                html_todoslosdoc = pagestring
            Next
            html_resultados = html_resultados & "</div>"
        End If

        'Términos del diccionario bíblico adventista
        If opciones.check_DBA = True Then
            If queryResultsdba.totalHits <> 0 Then
                html_resultados = html_resultados & "<br><table width=""100%"" height=""5"" border=""1"" cellspacing=""0"" cellpadding=""7"" bordercolor=""#0E55A3""><tr><td width=""100%"" bgcolor=""#F8F7D6""><table width=""91%"" border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td width=""11%""><label><input type=""checkbox"" name=""checkbox"" value=""checkbox"" onClick=""javascript: if (this.checked==1){document.getElementById('hidesDBA').style.display = 'none';} else {document.getElementById('hidesDBA').style.display = 'block';}"" ><font face=""Calibri"" size=""2""><strong>Ocultar</strong></font></label></td><td width=""89%""><div align=""center""><font color =""#0E55A3"" face=""Calibri"" size=""3""><strong>BÚSQUEDAS EN EL DICCIONARIO BÍBLICO ADVENTISTA</strong></font></div></td></tr></table></td></tr></table><br><br>"
            End If
            html_resultados = html_resultados & "<div id=""hidesDBA"">"
            ' DBA hits go through the same fill-and-reset cycle. Only the heading for #ENCONTRADO#
            ' differs between the introduction entry and dictionary entries.
            For Each resultado As ScoreDoc In queryResultsdba.scoreDocs
                'Obtenemos el número de resultado
                documento_dba = searcherdba.Doc(resultado.doc) 'Recuperamos para saber su contenido
                contador_general_resultados = contador_general_resultados + 1
                ' The introduction entry keeps the book and chapter labels. Every other dictionary
                ' entry is labelled LETRA for its libro field and SIGNIFICADO DE for its capitulo
                ' field.
                If documento_dba.Get("libro") = "Introducción e instrucciones de uso" Then
                    todosreemplazo = html_todoslosdoc.Replace("#ENCONTRADO#", "<font size=""2""><strong>LIBRO: </strong></font><font size=""2"" color=""#C24B03""> " & documento_dba.Get("libro") & " </font><br><font size=""2""><strong>CAPÍTULO: </strong></font><font size=""2"" color=""#C24B03"">  " & documento_dba.Get("capitulo") & "</font>")
                Else
                    todosreemplazo = html_todoslosdoc.Replace("#ENCONTRADO#", "<font size=""2""><strong>LETRA: </strong></font><font size=""2"" color=""#C24B03""> " & documento_dba.Get("libro") & " </font><font size=""2""><strong>SIGNIFICADO DE: </strong></font><font size=""2"" color=""#C24B03"">  " & documento_dba.Get("capitulo") & "</font>")
                End If
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#ID#", contador_general_resultados)
                todosreemplazo = todosreemplazo.Replace("#REF#", "dba|" & palabra & "|" & resultado.doc & "|" & opciones.orden_exacto)
                If opciones.orden_exacto = True Then
                    frasevariable = fragmento_highlight_exacto(documento_dba.Get("texto"), palabra, False)
                    If frasevariable = "FALSE" Then frasevariable = fragmento_highlight(documento_dba.Get("texto"), consulta, reader_dba, analizador, False)
                Else
                    frasevariable = fragmento_highlight(documento_dba.Get("texto"), consulta, reader_dba, analizador, False)
                End If
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#TEXTO#", frasevariable)
                html_resultados = html_resultados & todosreemplazo
                html_todoslosdoc = pagestring
            Next
            html_resultados = html_resultados & "</div>"
        End If

        'Términos del comentario bíblico adventista
        If opciones.check_CBA = True Then
            If queryResultscba.totalHits <> 0 Then
                html_resultados = html_resultados & "<br><table width=""100%"" height=""5"" border=""1"" cellspacing=""0"" cellpadding=""7"" bordercolor=""#0E55A3""><tr><td width=""100%"" bgcolor=""#F8F7D6""><table width=""91%"" border=""0"" cellspacing=""0"" cellpadding=""0""><tr><td width=""11%""><label><input type=""checkbox"" name=""checkbox"" value=""checkbox"" onClick=""javascript: if (this.checked==1){document.getElementById('hidesCBA').style.display = 'none';} else {document.getElementById('hidesCBA').style.display = 'block';}"" ><font face=""Calibri"" size=""2""><strong>Ocultar</strong></font></label></td><td width=""89%""><div align=""center""><font color =""#0E55A3"" face=""Calibri"" size=""3""><strong>BÚSQUEDAS EN EL COMENTARIO BÍBLICO ADVENTISTA</strong></font></div></td></tr></table></td></tr></table><br><br>"
            End If
            html_resultados = html_resultados & "<div id=""hidesCBA"">"
            ' CBA hits follow the same pattern as EP, using the cba prefix in #REF# and this
            ' index's reader for highlighting.
            For Each resultado As ScoreDoc In queryResultscba.scoreDocs
                'Obtenemos el número de resultado
                documento_cba = searchercba.Doc(resultado.doc) 'Recuperamos para saber su contenido
                contador_general_resultados = contador_general_resultados + 1
                todosreemplazo = html_todoslosdoc.Replace("#ENCONTRADO#", "<font size=""2""><strong>LIBRO: </strong></font><font size=""2"" color=""#C24B03""> " & documento_cba.Get("libro") & " </font><font size=""2""><strong>CAPÍTULO: </strong></font><font size=""2"" color=""#C24B03"">  " & documento_cba.Get("capitulo") & "</font>")
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#ID#", contador_general_resultados)
                todosreemplazo = todosreemplazo.Replace("#REF#", "cba|" & palabra & "|" & resultado.doc & "|" & opciones.orden_exacto)
                If opciones.orden_exacto = True Then
                    frasevariable = fragmento_highlight_exacto(documento_cba.Get("texto"), palabra, False)
                    If frasevariable = "FALSE" Then frasevariable = fragmento_highlight(documento_cba.Get("texto"), consulta, reader_cba, analizador, False)
                Else
                    frasevariable = fragmento_highlight(documento_cba.Get("texto"), consulta, reader_cba, analizador, False)
                End If
                html_todoslosdoc = todosreemplazo
                todosreemplazo = html_todoslosdoc.Replace("#TEXTO#", frasevariable)
                html_resultados = html_resultados & todosreemplazo
                html_todoslosdoc = pagestring
            Next
            html_resultados = html_resultados & "</div>"
        End If
        ' This closes the font tag opened at the start of the summary table, which wraps the whole
        ' page.
        html_resultados = html_resultados & "</font>"
        ' The readers are disposed before the directories they were opened on, and only after
        ' every hit's stored fields and highlights have been read. Moving this block earlier would
        ' break the loops above. The searchers are simply dropped along with their readers.
        reader_ep.Dispose()
        reader_rv.Dispose()
        reader_dba.Dispose()
        reader_cba.Dispose()
        fsd.Dispose()
        rsd.Dispose()
        dbasd.Dispose()
        cbasd.Dispose()

        'Mostramos los resultados
        navegador.DocumentText = html_resultados
        TabControl1.SelectedIndex = pestaña
        cambio_focus()
    End Sub

#End Region

#Region "Búsqueda Rápida"

    ''' <summary>
    ''' A double click selects all the text in the quick-search box so that a new term can be typed
    ''' over it.
    ''' </summary>
    Private Sub busqueda_rapida1_DbClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles busqueda_rapida1.DoubleClick
        busqueda_rapida1.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter launches the quick search on key release. The click handler is called directly with Me
    ''' and empty event arguments.
    ''' </summary>
    Private Sub busqueda_rapida1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles busqueda_rapida1.KeyUp
        If (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
            BTNbusqueda_rapida_Click(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Enter is also suppressed on key down, so the keystroke never reaches the text box as a key
    ''' press. Only KeyUp starts the search.
    ''' </summary>
    Private Sub busqueda_rapida1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles busqueda_rapida1.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
        End If
    End Sub


    Private Sub BTNbusqueda_rapida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNbusqueda_rapida.Click
        ' The click does nothing while the box still shows its placeholder text búsqueda rápida.
        If Not busqueda_rapida1.Text = "búsqueda rápida" Then
            ' comprobar_busqueda returns a code. A value of -1 or lower lets the search run, and
            ' any value of 0 or higher is passed to mensaje_de_error instead.
            Dim error_catch As Integer = comprobar_busqueda(busqueda_rapida1.Text)
            If Not error_catch > -1 Then
                Dim existe_pestaña As Boolean = False

                ' Quick search uses fixed options: the EP and RV sources, semantic-root matching,
                ' any word order and at most 50 hits per source. DBA and CBA are left out.
                Dim opcion_defecto As opciones_de_busqueda
                opcion_defecto.resultados = True
                opcion_defecto.check_DBA = False
                opcion_defecto.check_CBA = False
                opcion_defecto.check_RV = True
                opcion_defecto.check_EP = True
                opcion_defecto.raiz_semantica = True
                opcion_defecto.orden_exacto = False
                opcion_defecto.limite_resultados = 50

                ' The tab caption ends in four spaces and is built the same way here and in
                ' crearTabNuevo. The search runs only when pestaña_repetida returns True for that
                ' caption and these options.
                existe_pestaña = pestaña_repetida("Resultados: " & busqueda_rapida1.Text & "    ", opcion_defecto)

                If existe_pestaña = True Then
                    ' Before the search, the advanced-search checkboxes are set to the same
                    ' sources and semantic flag used by the quick search.
                    av_ComboBox.SelectedIndex = 0
                    av_check_DBA.CheckState = CheckState.Unchecked
                    av_check_RV.CheckState = CheckState.Checked
                    av_check_CBA.CheckState = CheckState.Unchecked
                    av_check_EP.CheckState = CheckState.Checked
                    av_check_SEM.CheckState = CheckState.Checked
                    av_limit.SelectedIndex = 2

                    ' The order matters here. crearTabNuevo appends the tab last and puts the
                    ' WebBrowser as its first control, and the next call relies on both by using
                    ' the final tab page and its control at index 0. The false argument leaves the
                    ' new browser without the copy menu.
                    crearTabNuevo("Resultados: " & busqueda_rapida1.Text & "    ", opcion_defecto, False)
                    mostrar_resultados(busqueda_rapida1.Text, TabControl1.Controls.Item(TabControl1.TabPages.Count - 1).Controls.Item(0), TabControl1.TabPages.Count - 1, opcion_defecto)
                End If
            Else
                mensaje_de_error(error_catch)
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the pointer moves over the button, the status bar describes the quick search. The
    ''' MouseLeave handler below clears it again.
    ''' </summary>
    Private Sub BTNbusqueda_rapida_MouseMove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNbusqueda_rapida.MouseMove
        ToolStripStatusLabel1.Text = "Haga click para iniciar una búsqueda rápida con las opciones más comunes"
    End Sub

    Private Sub BTNbusqueda_rapida_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNbusqueda_rapida.MouseLeave
        ToolStripStatusLabel1.Text = ""
    End Sub

#End Region

#Region "Crear TAB dinámico"

    ''' <summary>
    ''' Builds a results tab containing one WebBrowser and appends it to the end of TabControl1.
    ''' Callers then address the new tab by the last index.
    ''' </summary>
    Private Sub crearTabNuevo(ByVal nombre_tab As String, ByVal opciones As opciones_de_busqueda, ByVal menu As Boolean)
        'Creamos los tabs de la ventana dinámicamente
        Dim tabpagedinamico As New TabPage
        tabpagedinamico.Text = nombre_tab
        ' The options are stored in the tab's Tag through opciones_busqueda_to_tag, so the tab
        ' keeps the settings it was searched with.
        tabpagedinamico.Tag = opciones_busqueda_to_tag(opciones)
        ' The tab and browser names use the page count plus one, taken before the tab is added.
        ' With two existing pages, the new controls are named Tabpage3 and webbrowser3.
        tabpagedinamico.Name = "Tabpage" & CStr(TabControl1.TabPages.Count + 1)
        tabpagedinamico.ImageIndex = 0
        tabpagedinamico.Size = New System.Drawing.Size(614, 560)
        tabpagedinamico.BackColor = Color.White

        Dim webbrowserdinamico As New System.Windows.Forms.WebBrowser
        ' Every dynamic browser shares the acciones_webbrowser_dinamico handler for
        ' DocumentCompleted.
        AddHandler webbrowserdinamico.DocumentCompleted, AddressOf acciones_webbrowser_dinamico
        webbrowserdinamico.SetBounds(-4, 3, 614, 560)
        ' With navigation and drag-and-drop disabled, the browser stays on the generated page
        ' instead of following links or opening dropped files.
        webbrowserdinamico.AllowNavigation = False
        webbrowserdinamico.AllowWebBrowserDrop = False
        ' Anchoring on all four sides makes the browser resize together with its tab.
        webbrowserdinamico.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        webbrowserdinamico.TabIndex = TabControl1.TabPages.Count + 1
        webbrowserdinamico.Name = "webbrowser" & CStr(TabControl1.TabPages.Count + 1)
        ' The built-in browser context menu is always turned off. menu_copiar1 replaces it only
        ' when the caller passes True.
        webbrowserdinamico.IsWebBrowserContextMenuEnabled = False
        If menu = True Then webbrowserdinamico.ContextMenuStrip = menu_copiar1

        ' The browser must be the first control added to the page, because the quick search reads
        ' it as Controls.Item(0).
        tabpagedinamico.Controls.Add(webbrowserdinamico)

        TabControl1.TabPages.Add(tabpagedinamico)
    End Sub

#End Region

End Class
