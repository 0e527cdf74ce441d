''' <summary>
''' Binds six numeric text boxes and two color buttons to the balloon region control, so the user
''' can edit its dip, border and corner geometry and its colors live. On load, each box is filled
''' from the control's current property value, or from a constant default if reading that property
''' throws. The _loading flag silences the TextChanged handlers during that fill. After that, each
''' edit is parsed and pushed to the matching property, and the default is used when the text is not
''' an integer or the control rejects the value. Each color button opens the shared color dialog and
''' applies the chosen color.
''' </summary>
Public Class WordBalloonKit
    ''' <summary>
    ''' True only inside the Load handler's Try; the Finally resets it even if an exception escapes,
    ''' so later edits are not ignored for good.
    ''' </summary>
    Private _loading As Boolean = False

    'default values of the balloon
    Private Const DEF_DipOffset = 0
    ''' <summary>
    ''' Each default serves three roles: the load value when a property read fails, the value for
    ''' unparseable text, and the value assigned when the control rejects an edit.
    ''' </summary>
    Private Const DEF_DipHeight = 10
    Private Const DEF_DipBaseShift = 0
    Private Const DEF_BorderWidth = 1
    Private Const DEF_CornerRadius = 14
    Private Const DEF_DipBaseWidth = 16

    Private Sub WordBalloonKit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _loading = True
        Try

            'initialize the values from the balloon control
            FrontierEditControl1.Text = GetIntOrDefault(Function() FrontierRgnwndControl1.DipOffset, DEF_DipOffset).ToString
            ' Each read is wrapped in a lambda so the property getter runs inside
            ' GetIntOrDefault's Try; reading the property here directly would throw before any
            ' fallback could apply.
            FrontierEditControl2.Text = GetIntOrDefault(Function() FrontierRgnwndControl1.DipHeight, DEF_DipHeight).ToString
            FrontierEditControl3.Text = GetIntOrDefault(Function() FrontierRgnwndControl1.DipBaseShift, DEF_DipBaseShift).ToString
            FrontierEditControl4.Text = GetIntOrDefault(Function() FrontierRgnwndControl1.BorderWidth, DEF_BorderWidth).ToString
            FrontierEditControl5.Text = GetIntOrDefault(Function() FrontierRgnwndControl1.CornerRadius, DEF_CornerRadius).ToString
            FrontierEditControl6.Text = GetIntOrDefault(Function() FrontierRgnwndControl1.DipBaseWidth, DEF_DipBaseWidth).ToString

        Finally
            _loading = False
        End Try
    End Sub

    Private Function GetIntOrDefault(ByVal getter As Func(Of Integer), ByVal defaultValue As Integer) As Integer
        Try
            ' Any exception from the getter is caught, whatever its type, and replaced by the
            ' default.
            Return getter.Invoke
        Catch
            'something went wrong while reading the value,
            'so initialize with a robust, default value
            Return defaultValue
        End Try
    End Function

    Private Function ParseIntOrDefault(ByVal text As String, ByVal defaultValue As Integer) As Integer
        Dim result As Integer
        ' An empty box, "abc", or "3000000000" (beyond Int32) gives False and thus the default;
        ' "-5" parses to -5, and any range check is left to the control.
        If Int32.TryParse(text, result) Then
            Return result
        Else
            Return defaultValue
        End If
    End Function

#Region "Text Changed Event Handlers"

    Private Sub FrontierEditControl1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrontierEditControl1.TextChanged
        ' Without this guard, setting Text during Load would raise this event and write each value
        ' straight back to the control.
        If _loading Then Return
        Dim value = ParseIntOrDefault(FrontierEditControl1.Text, DEF_DipOffset)
        ' Example: clearing the box parses to 0, the DipOffset default. The text box is not
        ' updated on fallback, so it can show text that differs from the control's value.
        Try
            FrontierRgnwndControl1.DipOffset = value
        Catch
            FrontierRgnwndControl1.DipOffset = DEF_DipOffset
        End Try
    End Sub

    Private Sub FrontierEditControl2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrontierEditControl2.TextChanged
        If _loading Then Return
        Dim value = ParseIntOrDefault(FrontierEditControl2.Text, DEF_DipHeight)
        Try
            FrontierRgnwndControl1.DipHeight = value
        Catch
            FrontierRgnwndControl1.DipHeight = DEF_DipHeight
        End Try
    End Sub

    Private Sub FrontierEditControl3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrontierEditControl3.TextChanged
        If _loading Then Return
        Dim value = ParseIntOrDefault(FrontierEditControl3.Text, DEF_DipBaseShift)
        Try
            FrontierRgnwndControl1.DipBaseShift = value
        Catch
            FrontierRgnwndControl1.DipBaseShift = DEF_DipBaseShift
        End Try
    End Sub

    Private Sub FrontierEditControl4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrontierEditControl4.TextChanged
        If _loading Then Return
        Dim value = ParseIntOrDefault(FrontierEditControl4.Text, DEF_BorderWidth)
        Try
            FrontierRgnwndControl1.BorderWidth = value
        Catch
            'overriding default value to avoid some exception or another
            FrontierRgnwndControl1.BorderWidth = DEF_BorderWidth
        End Try
    End Sub

    Private Sub FrontierEditControl5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrontierEditControl5.TextChanged
        If _loading Then Return
        Dim value = ParseIntOrDefault(FrontierEditControl5.Text, DEF_CornerRadius)
        Try
            FrontierRgnwndControl1.CornerRadius = value
        Catch
            'overriding default value to avoid some exception or another
            FrontierRgnwndControl1.CornerRadius = DEF_CornerRadius
        End Try
    End Sub

    Private Sub FrontierEditControl6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrontierEditControl6.TextChanged
        If _loading Then Return
        Dim value = ParseIntOrDefault(FrontierEditControl6.Text, DEF_DipBaseWidth)
        Try
            FrontierRgnwndControl1.DipBaseWidth = value
        Catch
            'overriding default value to avoid some exception or another
            FrontierRgnwndControl1.DipBaseWidth = DEF_DipBaseWidth
        End Try
    End Sub

#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            'assign the selected the color to the balloon or the default value if something goes wrong
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                FrontierRgnwndControl1.BalloonBackColor = ColorDialog1.Color
            End If
        Catch
            ' Used only if showing the dialog or assigning the color throws.
            FrontierRgnwndControl1.BalloonBackColor = Color.FromArgb(254, 254, 224)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            'assign the selected the border color to the balloon or the default value if something goes wrong
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                FrontierRgnwndControl1.BalloonBorderColor = ColorDialog1.Color
            End If
        Catch
            ' Black is the fallback when the dialog or the assignment throws.
            FrontierRgnwndControl1.BalloonBorderColor = Color.Black
        End Try
    End Sub


End Class
