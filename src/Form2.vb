Public Class Form2
    Inherits System.Windows.Forms.Form

    'Keeps the six choices as Form1_Load reads them back (one SelectedIndex a line, ComboBox1
    'first), then closes the dialog so that Form1 applies them to the port.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Writer As System.IO.StreamWriter = System.IO.File.CreateText("settings.txt")
        For Each cmb As ComboBox In New ComboBox() {ComboBox1, ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox6}
            Writer.WriteLine(cmb.SelectedIndex)
        Next
        Writer.Close()
        Me.Close()
    End Sub
End Class
