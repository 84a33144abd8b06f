Imports System.Reflection
Imports NorveTec.LightweightControls

Public Class MultilabelTests

    <Fact>
    Public Sub PaintWrapsLongTextOntoLinesThatFitTheItemWidth()
        ' The paint code draws each text item with what LineWrapText gives it (Mono's renderer wraps by itself, so
        ' the control's own wrapping is read directly).
        Dim label As New Multilabel
        Dim font As New Font(FontFamily.GenericSansSerif, 10)
        Dim wrap As MethodInfo = GetType(Multilabel).GetMethod("LineWrapText", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim text As String = "word word word word word word word" & vbCrLf & "next"
        Dim lines As String() = CStr(wrap.Invoke(label, New Object() {text, font, TextFormatFlags.Default, 80})).Split(New String() {vbCrLf}, StringSplitOptions.None)
        Assert.True(lines.Length > 3)
        Assert.Equal("next", lines(lines.Length - 1))
        For Each line As String In lines
            Assert.True(TextRenderer.MeasureText(line, font).Width <= 80, line)
        Next
        Assert.Equal(text.Replace(vbCrLf, " "), String.Join(" ", lines))
    End Sub

End Class
