' Builds a log page holding a single read-only, borderless rich text box, then appends coloured
' lines to it and scrolls so the newest line stays visible.
Imports ComponentFactory.Krypton.Navigator,ComponentFactory.Krypton.Toolkit

Public Class KryptonPageImportLog
    Inherits KryptonPage

    Public Sub New()
        Me.ImageSmall = My.Resources.history
        Me.Text = LangManager.Instance.GetString("Log")
        Me.TextTitle = ""
        Me.UniqueName = StaticInfos.PAGEIMPORTLOG

        Dim _log As New KryptonRichTextBox With {
            .Dock = DockStyle.Fill
        }
        _log.StateCommon.Border.Draw = InheritBool.[False]
        _log.ReadOnly = True
        _log.Text = ""

        ' Clearing first leaves the text box as the only child, and AddLine relies on that when it
        ' reads Controls(0).
        Controls.Clear()
        Controls.Add(_log)
    End Sub

    Public Sub AddLine(text As String, color As Color)
        Dim richTextBox = CType(Me.Controls.Item(0), KryptonRichTextBox)

        ' An empty selection at the end makes the appended text take the chosen colour. The colour
        ' is then reset to the box's foreground colour so later text is not tinted.
        richTextBox.SelectionStart = richTextBox.TextLength
        richTextBox.SelectionLength = 0
        richTextBox.SelectionColor = color
        richTextBox.AppendText(text + vbNewLine)
        richTextBox.SelectionColor = richTextBox.ForeColor
        richTextBox.ScrollToCaret()
    End Sub


End Class
