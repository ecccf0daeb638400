Public Class TextColorFontForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub TextColorFontForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' fill the ComboBox with the names of all the known colors
        Dim sColorName As String
        Dim intIdx As Integer
        Dim sColorNames() As String = [Enum].GetNames(GetType(KnownColor))

        ' first entry in combo box, text is not a known color name
        cboKnownColors.Items.Add("<not a known color>")

        ' Index 0 holds the placeholder, so enum name i goes to list item i + 1.
        For intIdx = 0 To sColorNames.Length - 1
            sColorName = sColorNames(intIdx)
            cboKnownColors.Items.Add(sColorName)
        Next

        ' Set the selected color to the first item in the ComboBox.
        cboKnownColors.SelectedIndex = 0
    End Sub
    Private Sub ColorBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbarRed.Scroll, tbarGreen.Scroll, tbarBlue.Scroll
        ' create a Color object and PASS TO the subroutine
        ' which updates the form
        UpdateControlValues(Color.FromArgb(tbarRed.Value, tbarGreen.Value, tbarBlue.Value))

    End Sub
    Private Sub cboKnownColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKnownColors.SelectedIndexChanged

        ' if selection is not the placeholder first item
        ' in the ComboBox
        If Not cboKnownColors.Text.StartsWith("<") AndAlso cboKnownColors.Text <> "Transparent" Then
            ' Create a color object via the
            ' color name and PASS TO the subroutine
            ' that updates the form.
            UpdateControlValues(Color.FromName(cboKnownColors.Text))
        End If
    End Sub
    Sub UpdateControlValues(ByVal c As Color)

        ' set backcolor of textbox
        TextBox1.BackColor = c

        ' Setting Value from code does not raise Scroll, so this does not call back into
        ' ColorBar_Scroll. Each channel is 0 to 255, which fits the bars' Maximum.
        tbarRed.Value = c.R
        tbarGreen.Value = c.G
        tbarBlue.Value = c.B

        ' Show the RGB values in label "Color Values"
        lblColor.Text = String.Format("Red={0}, Green={1}, Blue={2}", c.R, c.G, c.B)

        ' if Color names don't match

        cboKnownColors.Text = c.ToKnownColor.ToString()

        ' A color with no known name gives 0 from ToKnownColor, whose text matches no list item,
        ' so the combo's Text differs from it and the placeholder is selected.
        If cboKnownColors.Text <> c.ToKnownColor.ToString() Then

            cboKnownColors.SelectedIndex = 0
        End If

    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click

        With FontDialog1
            .Font = TextBox1.Font
            If .ShowDialog() = DialogResult.OK Then
                TextBox1.Font = .Font
            End If
        End With
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        e.Handled = True
    End Sub

End Class
