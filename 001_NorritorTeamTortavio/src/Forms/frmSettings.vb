' Shows the settings form with an icon made from a settings bitmap resource, and offers a reset
' link that restores default display colors and the overlay flag. The link's hover handlers swap
' its font style and color.
Namespace Forms
Friend Partial Class frmSettings
    Public Sub New()
        InitializeComponent()
        Me.Icon = Drawing.Icon.FromHandle(Global.Norritor.Team.Tortavio.Properties.Resources.settings.GetHicon())
    End Sub

    Private Sub labelReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Writes to the bound settings, then the pickers and overlay box read them back through
        ' their bindings; options on the second tab stay unchanged.
        With Global.Norritor.Team.Tortavio.Properties.Settings.Default
            .BackColor = Color.White
            .ForeColor = Color.Blue
            .GridColor = Color.Silver
            .BlockColor = Color.LightGray
            .ValueColor = Color.Black
            .HintColor = Color.Green
            .OneValueCellColor = Color.FromArgb(204, 255, 153)
            .CurrentCellFrameColor = Color.Red
            .Overley = True
        End With
        ' Only direct children of tabPage1 are refreshed, so a control nested inside a container
        ' on that tab keeps its old value.
        For Each c As Control In tabPage1.Controls
            For Each b As Binding In c.DataBindings
                b.ReadValue()
            Next
        Next
    End Sub

    Private Sub labelReset_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim previous As Font = labelReset.Font
        ' The new font copies the family and size of the old one and changes only the style. The
        ' old font is disposed only after the label stops using it.
        labelReset.Font = New Font(previous, FontStyle.Underline)
        previous.Dispose()
        labelReset.ForeColor = Color.Red
    End Sub

    Private Sub labelReset_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim previous As Font = labelReset.Font
        ' Regular style removes the underline that MouseEnter added.
        labelReset.Font = New Font(previous, FontStyle.Regular)
        previous.Dispose()
        labelReset.ForeColor = Color.Navy
    End Sub
End Class
End Namespace
