<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 274)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Aceptar"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancelar"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"ALZA TUS OJOS", "A FIN DE CONOCERLE", "CADA DÍA CON DIOS", "CONDUCCIÓN DEL NIÑO", "CONFLICTO Y VALOR", "CONSEJOS PARA LOS MAESTROS, PADRES Y ALUMNOS ACERCA DE LA EDUCACIÓN CRISTIANA", "CONSEJOS SOBRE EL RÉGIMEN ALIMENTICIO", "CONSEJOS SOBRE LA OBRA DE LA ESCUELA SABÁTICA", "CONSEJOS SOBRE LA SALUD E INSTRUCCIONES PARA LOS OBREROS MÉDICOS MISIONEROS", "CONSEJOS SOBRE MAYORDOMÍA CRISTIANA", "CRISTO EN SU SANTUARIO", "DIOS NOS CUIDA", "EL DESEADO DE TODAS LAS GENTES", "EL EVANGELISMO", "EL HOGAR CRISTIANO", "EL MINISTERIO DE CURACIÓN", "EL MINISTERIO DE LA ALIMENTACIÓN SALUDABLE", "EL MINISTERIO DE LA BONDAD", "EL CAMINO A CRISTO", "EL COLPORTOR EVANGÉLICO", "EL DISCURSO MAESTRO DE JESUCRISTO", "EN LUGARES CELESTIALES", "EVENTOS DE LOS ÚLTIMOS DÍAS", "EXALTAD A JESÚS", "FE Y OBRAS", "FELICIDAD Y ARMONÍA EN EL HOGAR", "HIJOS E HIJAS DE DIOS", "HISTORIA DE LOS PATRIARCAS Y PROFETAS", "JOYAS DE LOS TESTIMONIOS TOMO 1", "JOYAS DE LOS TESTIMONIOS TOMO 2", "LA EDUCACIÓN", "LA FE POR LA CUAL VIVO", "LA HISTORIA DE LA REDENCIÓN", "LA HISTORIA DE PROFETAS Y REYES", "LA IGLESIA REMANENTE", "LA MARAVILLOSA GRACIA", "LA TEMPERANCIA", "LA VOZ: SU EDUCACIÓN Y USO CORRECTO", "LOS HECHOS DE LOS APÓSTOLES", "¡MARANATA: EL SEÑOR VIENE!", "MENSAJES PARA LOS JÓVENES", "MENSAJES SELECTOS TOMO 1", "MENSAJES SELECTOS TOMO 2", "MENSAJES SELECTOS TOMO 3", "MENTE, CARÁCTER Y PERSONALIDAD TOMO 1", "MENTE, CARÁCTER Y PERSONALIDAD TOMO 2", "NOTAS BIOGRÁFICAS DE ELENA G. DE WHITE", "OBREROS EVANGÉLICOS", "PALABRAS DE VIDA DEL GRAN MAESTRO", "PRIMEROS ESCRITOS", "REAVIVAMIENTOS MODERNOS", "RECIBIREIS PODER", "REFLEJEMOS A JESÚS", "SEGURIDAD Y PAZ EN EL CONFLICTO DE LOS SIGLOS", "SERVICIO CRISTIANO EFICAZ", "TESTIMONIOS ACERCA DE CONDUCTA SEXUAL, ADULTERIO Y DIVORCIO", "TESTIMONIOS PARA LOS MINISTROS", "TESTIMONIOS SELECTOS TOMO 1", "TESTIMONIOS SELECTOS TOMO 2", "TESTIMONIOS SELECTOS TOMO 3", "TESTIMONIOS SELECTOS TOMO 4", "TESTIMONIOS SELECTOS TOMO 5", "UN LLAMADO AL EVANGELISMO MÉDICO"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(12, 109)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(408, 139)
        Me.CheckedListBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(311, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Filtro de búsqueda en el Espíritu de Profecía"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(321, 36)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Deseo que los libros marcados en la lista siguiente " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "NO aparezcan en mis" & _
    " resultados de búsqueda:"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(12, 250)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(111, 22)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "seleccionar todo"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(129, 250)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(111, 22)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "quitar todo"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Dialog2
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.mac_back
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 315)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Opciones"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
