''' <summary>
''' Samsung Omnia: c2 switches Timer1_Tick to the Omnia's sensor scale; k45 is the correction in
''' the beep angles (13 for the HTC sensor, -20 for the Omnia).
''' </summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        CheckBox1.Checked = c2
        NumericUpDown1.Value = k45

        If Sprache <> 0 Then Label1.Text = "Angle correction:"

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        c2 = CheckBox1.Checked
        k45 = NumericUpDown1.Value

        speichern()
        Me.Close()

    End Sub

End Class
