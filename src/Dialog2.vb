''' <summary>
''' Modal dialog around a checked list: OK and Cancel each set the matching DialogResult before
''' closing, so the code that opened it can tell which was pressed, while two other buttons check or
''' uncheck every item.
''' </summary>
Public Class Dialog2

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Gives the list focus whenever the pointer moves over it.
  ''' </summary>
  Private Sub CheckedListBox1_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBox1.MouseMove
    CheckedListBox1.Select()
  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    ' On an empty list the upper bound is -1, so the loop body never runs and nothing changes.
    For i As Integer = 0 To CheckedListBox1.Items.Count - 1
      CheckedListBox1.SetItemChecked(i, True)
    Next
  End Sub

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    For i As Integer = 0 To CheckedListBox1.Items.Count - 1
      CheckedListBox1.SetItemChecked(i, False)
    Next
  End Sub
End Class
