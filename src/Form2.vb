''' <summary>
''' General settings: angle gauge (kh), the four beeps (r1..r4) and the calibration (kx, ky).
''' Only OK takes the values into the module and saves them.
''' </summary>
Public Class Form2

    Dim nkx, nky As Integer

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        CheckBox1.Checked = kh
        CheckBox2.Checked = r1
        CheckBox3.Checked = r2
        CheckBox4.Checked = r3
        CheckBox5.Checked = r4

        nkx = kx : nky = ky
        Label2.Text = nkx & " / " & nky

        initsprache()

    End Sub

    Sub initsprache()

        If Sprache = 0 Then Exit Sub

        Me.Text = "Common"
        CheckBox1.Text = "Show angle gauge"
        CheckBox2.Text = "Beep when horizontal (X 0°)"
        CheckBox3.Text = "Beep when vertical (Y 0°)"
        CheckBox4.Text = "Beep when flat (X and Y 0°)"
        CheckBox5.Text = "Beep at 45°"
        Label1.Text = "Calibration:"
        Button1.Text = "Calibrate"

    End Sub

    ''' <summary>
    ''' With the phone lying level, one reading becomes the offset that Timer1_Tick adds to
    ''' every sample, so this position reads 0°.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim GSI As New SENSORDATA

        HTCSensorGetDataOutput(hwnd, GSI)

        nkx = -GSI.TiltX : nky = -GSI.TiltY
        Label2.Text = nkx & " / " & nky

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        kh = CheckBox1.Checked
        r1 = CheckBox2.Checked
        r2 = CheckBox3.Checked
        r3 = CheckBox4.Checked
        r4 = CheckBox5.Checked
        kx = nkx : ky = nky

        speichern()
        Me.Close()

    End Sub

End Class
