Imports Lucene.Net.Analysis.Snowball
Imports Lucene.Net.Documents
Imports Lucene.Net.QueryParsers
Imports Lucene.Net.Index
Imports Lucene.Net.Search
Imports Lucene.Net.Search.Highlight

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

#Region "Panel de información"
	
	''' <summary>
	''' Actualiza el panel informativo según las selecciones del usuario
	''' </summary>
	''' <remarks></remarks>
	Private Sub actualizar_informacion()
		' Resolves the selected node to one work title and shows that work's details. The
		' dictionary and the Bible resolve by the name of their root node. Elsewhere, a leaf
		' resolves to its parent and a node with children resolves to itself. If no node is
		' selected, libro stays empty and nothing is shown. If the resolved text matches no Case,
		' no call is made and the panel keeps its previous contents.
		Dim libro As String = ""
		' cantidadnodos is assigned only inside the selected-node branch and read only there, at
		' the two leaf tests, so its default of zero never decides anything.
		Dim cantidadnodos As Integer
		' This check guards every later read of SelectedNode, including the chains through Parent
		' and Parent.Parent. Without it, an empty selection would throw NullReferenceException on
		' the first property access.
		If TreeView1.SelectedNode IsNot Nothing Then
			' GetNodeCount(True) counts all descendants, not only direct children, so zero means
			' the selected node is a leaf.
			cantidadnodos = TreeView1.SelectedNode.GetNodeCount(True)
			' This gives the tree control the focus. The selected node is not changed, so the
			' checks below still read the same node.
			TreeView1.Select()
			' A node without a parent is a root and is handled at the end by using its own text.
			If TreeView1.SelectedNode.Parent IsNot Nothing Then
				' The dictionary and the Bible are matched by the exact text of their root nodes.
				' If either root is renamed in the tree, its entries fall through to the generic
				' rules below and no longer resolve to the work.
				If TreeView1.SelectedNode.Parent.Text = "Diccionario Bíblico Adventista" Then
					' A direct child of the dictionary root resolves to the dictionary title
					' whether or not it has children, so cantidadnodos plays no part on this path.
					' For example, an entry node with sub-entries and one without both show the
					' dictionary's details.
					libro = "Diccionario Bíblico Adventista"
				ElseIf TreeView1.SelectedNode.Parent.Text = "Biblia Reina Valera 1960" Then
					' As with the dictionary, a direct child of the Bible root resolves to the
					' Bible's title even when it has children of its own. A node placed directly
					' under the Bible root therefore never shows details of its own.
					libro = "Biblia Reina Valera 1960"
				ElseIf TreeView1.SelectedNode.Parent.Parent IsNot Nothing Then
					' Reaching this test means the parent is not one of the two special roots.
					' Testing Parent.Parent for Nothing before reading its Text sends direct
					' children of other roots to the Else branch instead of throwing, because
					' their grandparent is Nothing.
					If TreeView1.SelectedNode.Parent.Parent.Text = "Diccionario Bíblico Adventista" Then
						' Only the grandparent is compared, not any higher ancestor. A node three
						' levels below the dictionary root has a grandparent that is not the root,
						' so it reaches the generic rules below. It then resolves to its parent's
						' text or its own, which shows something only if that text equals a Case
						' label.
						libro = "Diccionario Bíblico Adventista"
					ElseIf TreeView1.SelectedNode.Parent.Parent.Text = "Biblia Reina Valera 1960" Then
						' A node two levels below the Bible root resolves to the Bible's title,
						' the same as its parent does through the branch above. An example is a
						' leaf under a node that sits directly under the root.
						libro = "Biblia Reina Valera 1960"
					Else
						' This handles nodes two or more levels down in the other trees. A leaf,
						' such as a chapter, shows the book it belongs to. A node that still has
						' children is taken as the book itself. For example, a leaf whose parent
						' is "CBA TOMO 1" yields "CBA TOMO 1".
						If cantidadnodos = 0 Then
							' The parent here is neither a root nor a direct child of a special
							' root, and its text becomes the lookup key. For anything to appear,
							' that text must equal one of the Case labels below, such as "CBA TOMO
							' 3".
							libro = TreeView1.SelectedNode.Parent.Text
						Else
							' A non-leaf at this depth uses its own text. If that text is "CBA
							' TOMO 2", the commentary call for that volume runs; if it is a
							' grouping name with no Case, nothing changes.
							libro = TreeView1.SelectedNode.Text
						End If
					End If
				Else
					' This handles direct children of a root other than the dictionary or the
					' Bible. A child with no children of its own resolves to the root's text, so
					' it shows the collection's details rather than its own.
					If cantidadnodos = 0 Then
						' The parent at this level is a root. A leaf directly under "Comentario
						' Bíblico Adventista" therefore yields that root title and reaches the
						' commentary Case with "20.000" pages, not a volume Case.
						libro = TreeView1.SelectedNode.Parent.Text
					Else
						' If a volume node such as "CBA TOMO 1" sits directly under a root and has
						' children, this branch resolves it to its own text. That text then
						' matches the volume's Case below.
						libro = TreeView1.SelectedNode.Text
					End If
				End If
			Else
				' A root node resolves to its own text. This is how collection-level entries such
				' as "Libros del Espíritu de Profecía" and "Comentario Bíblico Adventista" are
				' reached.
				libro = TreeView1.SelectedNode.Text
			End If

			' Each Case label must equal the resolved node text in spelling, accents, punctuation
			' and spacing. A title that matches no label produces no call. The arguments are, in
			' order: category, title, page count, description and cover image number.
			Select Case libro
				' This Case is reached from three paths above: the dictionary root itself, any of
				' its children and any of its grandchildren. All of them resolve to this same
				' text.
				Case "Diccionario Bíblico Adventista"
					' The page count is passed as text with a dot as the thousands separator, so
					' "2.584" means 2584 pages, not a decimal value.
					generar_información("Diccionario Bíblico Adventista", libro, "2.584", "Siempre es imprescindible tener el Diccionario Bíblico a mano. Consultas, dudas, versículos complejos o comentarios adicionales son importantes para cualquier cristiano interesado en conocer más de la Palabra y de Dios.", 2)
				Case "Biblia Reina Valera 1960"
					' Here, as in the dictionary call, libro equals the category text, so the
					' first two arguments carry the same string. No other entry uses cover 53.
					generar_información("Biblia Reina Valera 1960", libro, "1.967", "Las Sagradas Escrituras para consulta, versión Reina Valera 1960", 53)
				' The whole commentary and each of its seven volumes below pass the same category,
				' page count, description and cover 1. Any change to the commentary's details has
				' to be repeated in all eight calls.
				Case "Comentario Bíblico Adventista"
					' Selecting the commentary root lands here. So does selecting a leaf directly
					' under it, because both resolve to the root's text.
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)
				' Unlike the dictionary and Bible entries, this call passes a category, "Espíritu
				' de Profecía", that differs from the resolved title held in libro.
				Case "Libros del Espíritu de Profecía"
					' The collection has no single page count, so "--" is passed for the page
					' field.
					generar_información("Espíritu de Profecía", libro, "--", "Colección de 64 libros escritos por Ellen G. White, para consulta", 52)
				' Since libro holds the matched label, the title argument is the only one that
				' varies among the seven volume calls. Each call shows its own volume name with
				' the shared commentary details.
				Case "CBA TOMO 1"
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)
				Case "CBA TOMO 2"
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)
				Case "CBA TOMO 3"
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)
				' Select Case tests labels top to bottom and runs only the first one that matches.
				' The position of a label in the list therefore has no effect as long as no two
				' labels are equal.
				Case "CBA TOMO 4"
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)
				Case "CBA TOMO 5"
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)
				Case "CBA TOMO 6"
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)
				Case "CBA TOMO 7"
					' A volume title spelled any other way than these seven labels matches none of
					' them and produces no call. A different number format is one example.
					generar_información("Comentario Bíblico Adventista", libro, "20.000", "El Comentario Bíblico Adventista es una obra monumental. Fruto del trabajo, esfuerzo e investigación de muchísimos eruditos en las Sagradas Escrituras, con el propósito de facilitar el estudio de cada texto de ellas. Sin duda, una obra indispensable para el estudio.", 1)

				' From here on every book passes "Espíritu de Profecía" as its category, the same
				' category the collection entry uses.
				Case "ALZA TUS OJOS"
					' Book page counts from here to the end are all below 1000. None of them uses
					' the dot thousands separator seen in "2.584" and "20.000".
					generar_información("Espíritu de Profecía", libro, "405", "Un libro de meditaciones diarias, con consejos y devocionales para comenzar el día de la mano de Dios.", 3)
				Case "A FIN DE CONOCERLE"
					' This method passes each description exactly as written, however long it is,
					' with no trimming or length check.
					generar_información("Espíritu de Profecía", libro, "284", "Los versículos de la Devoción Matutina con selecciones apropiadas de los escritos de Elena G. de White. Los que están familiarizados con los escritos de Elena G. de White, y han venido atesorando los libros de su pluma empleados en los cultos matutinos, darán la bienvenida a este nuevo libro emanado de la misma rica fuente. Será particularmente apreciado porque consiste mayormente de material que de otra manera no estaría al alcance de la mayoría de los lectores.", 4)
				Case "CADA DÍA CON DIOS"
					' This description ends with a space, which is part of the string passed on.
					' Several others below end the same way, such as those of "EL HOGAR CRISTIANO"
					' and "LA EDUCACIÓN".
					generar_información("Espíritu de Profecía", libro, "502", "Se ha seguido la práctica de publicar cada tres años un libro de devociones matinales con escritos de la Sra. Elena G. de White. El libro preparado para este año tiene una característica especial: la lectura correspondiente a cada día se ha tomado de un material que la Sra. White escribió durante su ministerio en ese mismo día del mes (aunque no se toma en cuenta el orden cronológico de sus escritos). ", 5)
				Case "CONDUCCIÓN DEL NIÑO"
					' The label carries the accented capitals Ó and Ñ. A node text written with
					' plain O or N does not match, and no details are shown.
					generar_información("Espíritu de Profecía", libro, "342", "Obra de la pluma inspirada por el espíritu de profecía, indispensable para la correcta solución de los muchos y complejos problemas inherentes a la educación de los hijos en sus tiernos años.", 6)
				Case "CONFLICTO Y VALOR"
					generar_información("Espíritu de Profecía", libro, "315", "La mayor necesidad del mundo es la de hombres que no se vendan ni se compren; hombres que sean sinceros y honrados en lo más intimo de sus almas; hombres que no teman dar al pecado el nombre que le corresponde; hombres cuya conciencia sea tan leal al deber como la brújula al polo; hombres que se mantengan de parte de la justicia aunque se desplomen los cielos", 7)
				' Commas are part of this label. The whole title, punctuation included, must match
				' the node text for the call to run.
				Case "CONSEJOS PARA LOS MAESTROS, PADRES Y ALUMNOS ACERCA DE LA EDUCACIÓN CRISTIANA"
					generar_información("Espíritu de Profecía", libro, "316", "Las lecciones más esenciales que han de aprender los maestros y los estudiantes, no son las que apuntan al mundo, sino las que los apartan del mundo a la cruz de Cristo. ", 8)
				Case "CONSEJOS SOBRE EL RÉGIMEN ALIMENTICIO"
					' This book and "CONSEJOS SOBRE LA OBRA DE LA ESCUELA SABÁTICA" both pass
					' "599" as the page count. They are told apart by title, description and cover
					' number, 9 and 10.
					generar_información("Espíritu de Profecía", libro, "599", "Ellen White fue una de los fundadores de la Iglesia de los Adventistas del Séptimo Día. Era una reformadora de salud vegetariana, y el vegetarianismo y otras enseñanzas de salud de los adventistas se deben a sus esfuerzos. Ella creía que el cuerpo humano representa el templo de Dios y por tanto no debe ser maltratado. También denunció el tabaco y el alcohol. Alrededor del 50% de los adventistas actualmente son ovo-lacto vegetarianos. Hay unos 2 millones de adventistas en todo el mundo, con una cuarta parte de ellos en los Estados Unidos. Los adventistas son enérgicos promotores de la buena salud. Poseen su propia editorial y producen muchos libros y otras publicaciones. También poseen muchos hospitales, tiendas de alimentación natural, y restaurantes vegetarianos. Además, poseen una institución de enseñanza superior, la Universidad de Loma Linda.", 9)
				Case "CONSEJOS SOBRE LA OBRA DE LA ESCUELA SABÁTICA"
					generar_información("Espíritu de Profecía", libro, "599", "Nuestras escuelas sabáticas no son nada menos que sociedades bíblicas, y en la sagrada obra de enseñar las verdades de la Palabra de Dios, ellas pueden llevar a cabo mucho más de lo que hasta ahora han hecho. La escuela sabática, cuando es bien dirigida, posee un poder maravilloso, y está adaptada para hacer una gran obra, pero no es ahora * lo que puede y debe ser. La influencia creciente que emana de la obra de la escuela sabática debería mejorar y aumentar la iglesia; pero en ningún caso se debería permitir que se desvíe de los intereses de la iglesia. En la escuela sabática hay un preciosísimo campo misionero, y si hay ahora indicios buenos, son sólo indicaciones y principios de lo que puede hacerse.", 10)
				Case "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS"
					' Through this stretch the cover number rises by one from each entry to the
					' next. It runs from 3 at "ALZA TUS OJOS" to 18 at "EL MINISTERIO DE LA
					' BONDAD", and the sequence breaks at "EL CAMINO A CRISTO".
					generar_información("Espíritu de Profecía", libro, "412", "Lejos y cerca, no sólo entre los jóvenes sino entre los de cualquier edad, hay almas sumidas en la pobreza, la angustia y el pecado, a quienes abruma un sentimiento de culpabilidad. Es obra de los siervos de Dios buscar estas almas, orar con ellas y por ellas, y conducirlas paso a paso al Salvador.", 11)
				Case "CONSEJOS SOBRE MAYORDOMÍA CRISTIANA"
					generar_información("Espíritu de Profecía", libro, "346", "Compilación de trozos de los escritos de ELENA G. de WHITE sobre la Mayordomía Cristiana.", 12)
				Case "DIOS NOS CUIDA"
					generar_información("Espíritu de Profecía", libro, "382", "Lecturas Devocionales para cada día del año. Por ELENA G. DE WHITE.", 13)
				Case "EL EVANGELISMO"
					' A doubled quote inside a Visual Basic string literal yields one quote
					' character, so each quotation displays with a single quote mark on each side.
					generar_información("Espíritu de Profecía", libro, "387", "Las últimas palabras que Cristo dijo a sus discípulos fueron: ""He aquí yo estoy con vosotros todos los días, hasta el fin del mundo"". ""Por tanto, id, y haced discípulos a todas las naciones"" (Mat. 28: 20, 19). Id hasta los más apartados confines del globo habitado, y sabed que doquiera presencia os asistirá. A nosotros también se nos da la misma comisión. Se nos ordena que avancemos como mensajeros de Cristo, a fin de enseñar, instruir y persuadir a hombres y mujeres, instándoles a prestar atención a la palabra de vida", 14)
				Case "EL HOGAR CRISTIANO"
					' Here the doubled quotes enclose a phrase in mid-sentence. The displayed text
					' keeps the semicolon inside the quotation marks because the quote pair closes
					' after it.
					generar_información("Espíritu de Profecía", libro, "199", "La sociedad se compone de familias, y será lo que la hagan las cabezas de familia. Del corazón ""mana la vida;"" y el hogar es el corazón de la sociedad, de la iglesia y de la nación. ", 15)
				Case "EL MINISTERIO DE CURACIÓN"
					generar_información("Espíritu de Profecía", libro, "234", "NUESTRO Señor Jesucristo vino a este mundo como siervo para suplir incansablemente la necesidad del hombre. ""El mismo tomó nuestras enfermedades y llevó nuestras dolencias"" (S. Mateo 8:17), para atender a todo menester humano. Vino para quitar la carga de enfermedad, miseria y pecado. Era su misión ofrecer a los hombres completa restauración; vino para darles salud, paz y perfección de carácter.", 16)
				Case "EL MINISTERIO DE LA ALIMENTACIÓN SALUDABLE"
					' Among the books, page counts range from "21" for "UN LLAMADO AL EVANGELISMO
					' MÉDICO" to "883" for "SEGURIDAD Y PAZ EN EL CONFLICTO DE LOS SIGLOS". At 85
					' pages, this entry sits near the low end.
					generar_información("Espíritu de Profecía", libro, "85", "Libro sobre alimentos saludables, y el trabajo del médico misionero.", 17)
				Case "EL MINISTERIO DE LA BONDAD"
					generar_información("Espíritu de Profecía", libro, "105", "El Señor Jesús dijo: ""Bienaventurados los misericordiosos: porque ellos alcanzarán misericordia"". Nunca como hoy en día hubo una época cuando hubiera mayor necesidad de ejercer la misericordia. Nos rodean los pobres, los angustiados, los afligidos, los dolientes y los que están por perecer.", 18)
				Case "EL CAMINO A CRISTO"
					' Cover number 0 is used only by this book. The other numbers in this list run
					' from 1 to 58: 1 is the commentary, 2 the dictionary, 52 the collection and
					' 53 the Bible.
					generar_información("Espíritu de Profecía", libro, "244", "Esta obra no necesita recomendación. Un cuidadoso examen de su contenido demostrará que la persona que la escribió conocía al gran Maestro de amor. A la copiosa espiritualidad y los sanos consejos esparcidos en sus páginas, se debe la gran aceptación que encuentra siempre por todas partes. ", 0)
				' Cover numbering picks up at 19 here, right after 18, because the entry just
				' above uses 0.
				Case "EL COLPORTOR EVANGÉLICO"
					generar_información("Espíritu de Profecía", libro, "237", "Es la voluntad de Dios que la luz que ha resplandecido sobre nosotros, sea llevada cerca y lejos mediante la página impresa. Este libro presenta consejos inspirados para todos aquellos que trabajan en la distribución y venta de publicaciones adventistas.", 19)
				' This book and "FE Y OBRAS" both pass "59" as the page count. They differ in
				' title, description and cover number.
				Case "EL DISCURSO MAESTRO DE JESUCRISTO"
					generar_información("Espíritu de Profecía", libro, "59", "El Sermón del Monte es una bendición del cielo para el mundo Las bienaventuranzas son el saludo de Cristo, no sólo para los que creen, sino también para toda la familia humana A través de los tiempos, las palabras dichas por Jesús desde la cumbre del monte de las Bienaventuranzas conservarán su poder. Cada frase es una joya de verdad. Los principios enunciados en este discurso se aplican a todas las edades a todas las clases sociales. Con energía divina, Cristo expresó su fe y esperanza, al señalar como bienaventurados a un grupo tras otro por haber desarrollado un carácter justo. ", 20)
				Case "EN LUGARES CELESTIALES"
					generar_información("Espíritu de Profecía", libro, "378", "Libro de devocionales diarios anual.", 21)
				Case "EVENTOS DE LOS ÚLTIMOS DÍAS"
					generar_información("Espíritu de Profecía", libro, "102", "Dieciocho temas diferentes acerca de los últimos días, ordenados en testimonios específicos.  Al momento de su publicación en 1988, más del 70% del material de los testimonios era impublicado.", 22)
				Case "EXALTAD A JESÚS"
					generar_información("Espíritu de Profecía", libro, "380", "Libro de lecturas devocionales para cada día del año, escritas por Ellen G. White", 23)
				Case "FE Y OBRAS"
					' The description ends with a quotation mark. The final three quote characters
					' in the literal are a doubled quote followed by the literal's closing quote.
					generar_información("Espíritu de Profecía", libro, "59", "Sermones y artículos por ELENA G. DE WHITE. Diecinueve presentaciones hechas entre 1881 y 1902 en orden cronológico. ""La fe y las obras van de la mano; actúan armoniosamente en la empresa de alcanzar la victoria""", 24)
				Case "FELICIDAD Y ARMONÍA EN EL HOGAR"
					generar_información("Espíritu de Profecía", libro, "68", "El hogar debe ser hecho todo lo que la palabra implica. Debe ser un pequeño cielo en la tierra, un lugar donde los afectos son cultivados en vez de ser estudiosamente reprimidos. Nuestra felicidad depende de que se cultive así el amor, la simpatía y la verdadera cortesía mutua.", 25)
				Case "HISTORIA DE LOS PATRIARCAS Y PROFETAS"
					generar_información("Espíritu de Profecía", libro, "862", "Cubre el extenso panorama de la historia humana desde la creación de la Tierra hasta el reinado del rey David sobre Israel.", 26)
				' The two volumes are separate Case labels, so each volume node must resolve to
				' its full text, including "TOMO 1" or "TOMO 2". A node named only "JOYAS DE LOS
				' TESTIMONIOS" matches neither.
				Case "JOYAS DE LOS TESTIMONIOS TOMO 1"
					generar_información("Espíritu de Profecía", libro, "198", "Consejos seleccionados para la iglesia.", 27)
				Case "JOYAS DE LOS TESTIMONIOS TOMO 2"
					' Both volumes share cover 27 and the same description; only the page count
					' differs.
					generar_información("Espíritu de Profecía", libro, "201", "Consejos seleccionados para la iglesia.", 27)
				Case "LA EDUCACIÓN"
					generar_información("Espíritu de Profecía", libro, "121", "NUESTRO concepto de la educación tiene un alcance demasiado estrecho y bajo. Es necesario que tenga una mayor amplitud y un fin más elevado. La verdadera educación significa más que la prosecución de un determinado curso de estudio. Significa más que una preparación para la vida actual. Abarca todo el ser, y todo el período de la existencia accesible al hombre. ", 28)
				Case "LA FE POR LA CUAL VIVO"
					generar_información("Espíritu de Profecía", libro, "370", "Libro de Meditaciones Matinales para 1959 con textos bíblicos comentados con selecciones de ELENA G. DE WHITE", 29)
				Case "LA HISTORIA DE LA REDENCIÓN"
					generar_información("Espíritu de Profecía", libro, "240", "Una concisa presentación del conflicto de los siglos, extraída de los primeros escritos de Elena G. de White", 30)
				Case "LA HISTORIA DE PROFETAS Y REYES"
					generar_información("Espíritu de Profecía", libro, "440", "La historia del glorioso reinado de Salomón sobre Israel y termina con el exilio y la cautividad de la nación.", 31)
				Case "LA IGLESIA REMANENTE"
					generar_información("Espíritu de Profecía", libro, "96", "En este tiempo, la iglesia ha de ponerse sus hermosas vestiduras: ""Cristo, nuestra justicia"". Hay distinciones claras, definidas, que han de ser restauradas y ejemplificadas ante el mundo, al mantener en alto los mandamientos de Dios y la fe de Jesús.", 32)
				Case "LA TEMPERANCIA"
					generar_información("Espíritu de Profecía", libro, "117", "Obra de la pluma inspirada por el espíritu de profecía, utilísima para un correcta comprensión de la temperancia, su significado y su aplicación práctica en la vida cristiana.", 33)
				' The colon is part of the label. The node text must include it and the single
				' space after it to match.
				Case "LA VOZ: SU EDUCACIÓN Y USO CORRECTO"
					generar_información("Espíritu de Profecía", libro, "190", "Es posible que tengamos conocimientos pero a menos que sepamos cómo usar la  voz correctamente, nuestra obra será un fracaso. A menos que podamos vestir nuestras ideas con el lenguaje apropiado, ¿de qué nos servirá nuestra educación?", 34)
				Case "LOS HECHOS DE LOS APÓSTOLES"
					generar_información("Espíritu de Profecía", libro, "204", "En el tomo 4 de la serie del Gran Conflicto, Los Hechos de los Apóstoles, se cuenta la asombrosa historia de los primeros creyentes cristianos.", 35)
				' The label starts with an inverted exclamation mark, which the node text must
				' also carry for the match.
				Case "¡MARANATA: EL SEÑOR VIENE!"
					generar_información("Espíritu de Profecía", libro, "384", "Los corazones de los miembros del pueblo de Dios, jóvenes y ancianos, laten con el intenso anhelo de ver llegar el día de su liberación. En vista del rápido cumplimiento de las profecías que se confirman nuestra fe en la inminencia del regreso del Señor, a los editores nos parece oportuna la reedición de un libro como éste. El material seleccionado es directo, franco e impresionante; en suma, un mensaje que debiera provocar un verdadero despertar, e inducirnos a prepararnos y adquirir conciencia acerca del tema central que se aborda en estas páginas, tan caro a nuestros corazones.", 36)
				Case "MENSAJES PARA LOS JÓVENES"
					generar_información("Espíritu de Profecía", libro, "472", "A fin de que la obra pueda avanzar en todos los ramos, Dios pide vigor, celo y valor juveniles. El ha escogido a los jóvenes para que ayuden en el progreso de su causa. El hacer planes con mente clara y ejecutarlos con mano valerosa, requiere energía fresca y no estropeada. Los jóvenes están invitados a dar a Dios la fuerza de su juventud, para que por el ejercicio de sus poderes, por reflexión ayuda y acción vigorosa, le tributen gloria, e impartan salvación a sus semejantes.", 37)
				Case "MENSAJES SELECTOS TOMO 1"
					' The three volumes share cover 38 and the same description; only the page
					' counts differ.
					generar_información("Espíritu de Profecía", libro, "597", "Consejos significativos y siempre oportunos, recopilados de artículos aparecidos en revistas, de declaraciones en manuscritos y de ciertos folletos valiosos, agotados desde hace mucho tiempo. Los miembros del personal que han preparado esta compilación procuraron, en todos los casos posibles, incluir materiales de los documentos citados para proporcionar al lector un contexto adecuado. Existen declaraciones para las cuales pareciera deseable un contexto mayor, y sin embargo el contexto original no contenía otra cosa que fuera relevante o que resultara útil si se añadía. Esta es una característica de los escritos de Elena de White, bien conocida para los fideicomisarios y para el personal de la Corporación White (White Estate). La verdad, a pesar de todo, es la verdad; y en muchos casos debe sostenerse por sí misma sin ningún contexto que la apuntale.", 38)
				' This volume passes 482 pages and "TOMO 3" passes 405, against 597 for "TOMO 1".
				' These counts are the only thing that sets the three volumes' details apart
				' besides the title.
				Case "MENSAJES SELECTOS TOMO 2"
					generar_información("Espíritu de Profecía", libro, "482", "Consejos significativos y siempre oportunos, recopilados de artículos aparecidos en revistas, de declaraciones en manuscritos y de ciertos folletos valiosos, agotados desde hace mucho tiempo. Los miembros del personal que han preparado esta compilación procuraron, en todos los casos posibles, incluir materiales de los documentos citados para proporcionar al lector un contexto adecuado. Existen declaraciones para las cuales pareciera deseable un contexto mayor, y sin embargo el contexto original no contenía otra cosa que fuera relevante o que resultara útil si se añadía. Esta es una característica de los escritos de Elena de White, bien conocida para los fideicomisarios y para el personal de la Corporación White (White Estate). La verdad, a pesar de todo, es la verdad; y en muchos casos debe sostenerse por sí misma sin ningún contexto que la apuntale.", 38)
				Case "MENSAJES SELECTOS TOMO 3"
					generar_información("Espíritu de Profecía", libro, "405", "Consejos significativos y siempre oportunos, recopilados de artículos aparecidos en revistas, de declaraciones en manuscritos y de ciertos folletos valiosos, agotados desde hace mucho tiempo. Los miembros del personal que han preparado esta compilación procuraron, en todos los casos posibles, incluir materiales de los documentos citados para proporcionar al lector un contexto adecuado. Existen declaraciones para las cuales pareciera deseable un contexto mayor, y sin embargo el contexto original no contenía otra cosa que fuera relevante o que resultara útil si se añadía. Esta es una característica de los escritos de Elena de White, bien conocida para los fideicomisarios y para el personal de la Corporación White (White Estate). La verdad, a pesar de todo, es la verdad; y en muchos casos debe sostenerse por sí misma sin ningún contexto que la apuntale.", 38)
				Case "MENTE, CARÁCTER Y PERSONALIDAD TOMO 1"
					' Both volumes share cover 39, the page count and the description, so
					' selecting either shows identical details.
					generar_información("Espíritu de Profecía", libro, "380", "La presente compilación ofrece orientaciones en el campo de la salud mental tomadas de los escritos de Elena de White. La solidez de sus consejos sobre educación, fisiología y nutrición ya ha sido reconocida. Sin duda, a medida que las investigaciones en el terreno de la psicología y de la salud mental avancen, se podrá verificar la solidez de sus orientaciones.", 39)
				Case "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2"
					generar_información("Espíritu de Profecía", libro, "380", "La presente compilación ofrece orientaciones en el campo de la salud mental tomadas de los escritos de Elena de White. La solidez de sus consejos sobre educación, fisiología y nutrición ya ha sido reconocida. Sin duda, a medida que las investigaciones en el terreno de la psicología y de la salud mental avancen, se podrá verificar la solidez de sus orientaciones.", 39)
				Case "NOTAS BIOGRÁFICAS DE ELENA G. DE WHITE"
					' The « and » marks in this description are ordinary characters in the
					' literal. Unlike the straight double quote, they need no doubling.
					generar_información("Espíritu de Profecía", libro, "526", "Tal vez usted se pregunte: «¿Quién es Elena de White?» Esta obra responde a esa pregunta.", 40)
				Case "OBREROS EVANGÉLICOS"
					generar_información("Espíritu de Profecía", libro, "565", "Esta edición revisada y ampliada de ""Obreros Evangélico"" no necesita sino algunas palabras de introducción. La primera edición (en inglés), publicada en 1862, penetró en casi cada hogar adventista de habla inglesa. Ha llegado a ser un libro de consejos e intrucciones muy apreciado por los predicadores y todos los demás obreros misioneros relacionados con este movimiento.", 41)
				Case "PALABRAS DE VIDA DEL GRAN MAESTRO"
					generar_información("Espíritu de Profecía", libro, "360", "En este volumen las parábolas están agrupadas según sus temas, y se explican e ilustran las lecciones que de ellas se desprenden. El libro está lleno de joyas de la verdad, y a muchos lectores les proporcionará una comprensión más rica del panorama común de la vida cotidiana.", 42)
				Case "REAVIVAMIENTOS MODERNOS"
					generar_información("Espíritu de Profecía", libro, "320", "las raíces de la espiritualidad hoy están en el paganismo, no en el cristianismo. La Nueva Era –la religión tenebrosa de la década de los noventa–, practica la canalización, predica la reencarnación y profetiza un Nuevo Orden Mundial. ", 43)
				Case "RECIBIREIS PODER"
					' The literal opens with three quote characters: the first starts the literal,
					' and the next two stand for one quote. The displayed description therefore
					' begins with a quotation mark.
					generar_información("Espíritu de Profecía", libro, "215", """Y yo rogaré al Padre"" -dijo él-, ""y os dará otro Consolador, para que esté con vosotros para siempre: El Espíritu de  verdad, al cual el mundo no puede recibir porque no le ve, ni le conoce, pero vosotros lo conocéis, porque mora con vosotros, y estará en vosotros"" (Juan 14: 16, 17). El Salvador estaba señalando de antemano el tiempo cuando el Espíritu Santo, como su representante, vendría para realizar una obra poderosa. El mal que se había estado acumulando durante siglos, habría de ser resistido por el divino poder del Espíritu Santo...", 44)
				Case "REFLEJEMOS A JESÚS"
					generar_información("Espíritu de Profecía", libro, "223", "Al venir a morar con nosotros, Jesús iba a revelar a Dios tanto a los hombres como a los ángeles. El era la Palabra de Dios: el pensamiento de Dios hecho audible. En su oración por sus discípulos, dice: ""Yo les he manifestado tu nombre"" -""misericordioso y piadoso; tardo para la ira, y grande en benignidad y verdad""-, ""para que el amor con que me has amado, esté en ellos, y yo en ellos"".", 45)
				Case "SEGURIDAD Y PAZ EN EL CONFLICTO DE LOS SIGLOS"
					generar_información("Espíritu de Profecía", libro, "883", "El tomo 5 de la serie del Gran Conflicto contiene la historia del conflicto entre Dios y Satanás hasta su conclusión final y gloriosa. A medida que el fin se acerca, el asunto vital de lealtad a Dios llegará a ser decisivo. En este tomo que concluye la serie, la autora señala poderosamente los principios involucrados en el conflicto inminente y cómo cada persona puede permanecer firme de parte de Dios y su verdad.", 46)
				Case "SERVICIO CRISTIANO EFICAZ"
					generar_información("Espíritu de Profecía", libro, "346", "Los siguientes libros escritos por la Sra. Elena G. de White, y los siguientes artículos de su pluma que aparecieron en varias publicaciones, han proporcionado el material para esta compilación", 47)
				Case "TESTIMONIOS ACERCA DE CONDUCTA SEXUAL, ADULTERIO Y DIVORCIO"
					generar_información("Espíritu de Profecía", libro, "304", "No fue la intención de los compiladores que este libro tuviera una circulación general, sino que fuera de beneficio para los administradores y ministros que tienen que ver con manifestaciones de conducta cuestionables e inmorales. Muchas de las cartas que se presentan en este volumen fueron dirigidas a ministros que cometieron errores. Dado que Elena de White sostuvo una profusa correspondencia con ministros y otros obreros evangélicos, esto no debería ser una sorpresa. No obstante, a pesar de las faltas y pecados de aquellos a quienes escribió, Elena de White mantivo siempre una gran confianza en el ministerio de la Iglesia Adventista del Séptimo Día.", 48)
				Case "TESTIMONIOS PARA LOS MINISTROS"
					' The numbered points inside this description are part of one string. They are
					' passed as a single block of text, not as separate items.
					generar_información("Espíritu de Profecía", libro, "560", "En cuanto a la selección del material que aparece en este libro, extraído de los ""Testimonios"" impresos en forma de folletos, el prefacio de la prima edición publicada en 1923 nos dice que «la junta encargada de esta tarea se ha visto limitada por el tamaño que se ha decidido dar a este libro, y por la gran cantidad de folletos que han estado circulando. Por lo tanto, no aparece en esta obra todo el material que se encuentra en los once folletos especiales. Las razones para ello son las siguientes: »1. Algunas porciones se han ido incorporando a otros libros impresos después de la aparición de los folletos especiales. »2. Otras proporciones se refieren a asuntos estrictamente locales, o relativos a un momento determinado. »3. Otros asuntos se tratan en forma más plena y definida en otros documentos que aparecen en este libro.»", 49)
				Case "TESTIMONIOS SELECTOS TOMO 1"
					' All five volumes share cover 50 and the same description; only the page
					' counts tell them apart.
					generar_información("Espíritu de Profecía", libro, "315", "Capítulos extraídos de los tomos I - IV de ""Testimonies for the church""", 50)
				' "TOMO 1" and "TOMO 4" both pass "315" pages. Those two volumes therefore show
				' identical details apart from their titles.
				Case "TESTIMONIOS SELECTOS TOMO 2"
					generar_información("Espíritu de Profecía", libro, "456", "Capítulos extraídos de los tomos I - IV de ""Testimonies for the church""", 50)
				Case "TESTIMONIOS SELECTOS TOMO 3"
					generar_información("Espíritu de Profecía", libro, "521", "Capítulos extraídos de los tomos I - IV de ""Testimonies for the church""", 50)
				Case "TESTIMONIOS SELECTOS TOMO 4"
					generar_información("Espíritu de Profecía", libro, "315", "Capítulos extraídos de los tomos I - IV de ""Testimonies for the church""", 50)
				Case "TESTIMONIOS SELECTOS TOMO 5"
					generar_información("Espíritu de Profecía", libro, "365", "Capítulos extraídos de los tomos I - IV de ""Testimonies for the church""", 50)
				' At "21", this is the smallest page count passed by any entry in the list.
				Case "UN LLAMADO AL EVANGELISMO MÉDICO"
					generar_información("Espíritu de Profecía", libro, "21", "Un llamado al Servicio.La evangelización del mundo es la obra que Dios ha encomendado a los que salen en su nombre. Ellos han de ser colaboradores con Cristo, y han de revelar a quienes están por perecer su amor tierno y misericordioso. Dios pide que miles de personas trabajen por él, no predicando a las personas que ya conocen la verdad, repasando una y otra vez el mismo terreno, sino amonestando a quienes nunca han escuchado el último mensaje de misericordia. ", 51)
				' Cover 54 follows 51 because the collection entry and the Bible above already use
				' 52 and 53.
				Case "HIJOS E HIJAS DE DIOS"
					generar_información("Espíritu de Profecía", libro, "248", "Textos seleccionados de la Biblia con interesantes comentarios escogidos de los escritos del espíritu de profecía.", 54)
				Case "CRISTO EN SU SANTUARIO"
					generar_información("Espíritu de Profecía", libro, "84", "Interesante recopilación de Textos donde la autora habla del ministerio de Cristo en el cielo, a través del Santuario Celestial", 55)
				Case "PRIMEROS ESCRITOS"
					' The description ends with a quotation mark placed after the full stop inside
					' the quotation. The literal's final three quote characters are a doubled
					' quote followed by the closing quote.
					generar_información("Espíritu de Profecía", libro, "328", "Durante los primeros quince años de su ministerio, Elena G. de White escribió siete folletos y libros. De éstos los primeros dos y el último constituyen el tomo de ""Primeros Escritos.""", 56)
				Case "LA MARAVILLOSA GRACIA"
					generar_información("Espíritu de Profecía", libro, "289", "Al desobedecer los mandamientos de Dios, el hombre  cayó bajo la condenación de su ley. Para hacer frente a esta caída debió manifestarse la gracia de Dios en favor de los pecadores. Nunca hubiéramos aprendido  el significado de esta palabra ""gracia"" si no hubiéramos caído.", 57)
				Case "EL DESEADO DE TODAS LAS GENTES"
					' Every cover number from 0 to 58 appears at least once in this list. Only 1,
					' 27, 38, 39 and 50 are shared by several titles; each other number belongs to
					' one entry.
					generar_información("Espíritu de Profecía", libro, "812", "En el corazón de todos los seres humanos, sin distinción de raza o posición social, hay un indecible anhelo de algo que ahora no poseen. Este anhelo es implantado en la misma constitución del hombre por un Dios misericordioso, para que el hombre no se sienta satisfecho con su presente condición, sea mala o buena. Dios desea que el ser humano busque lo mejor, y lo halle en el bien eterno de su alma.", 58)
			End Select
		End If
	End Sub
	
#End Region

End Class
