' Dialog that sets a manual Y-axis range on the main form's ZedGraph chart. Both text boxes filter
' keystrokes. OK, or Enter in the max box, reads both values, puts them in ascending order and
' multiplies them by a power of 1000 chosen in the combo box. It then applies the range and
' switches the main form's menu flags from auto to manual scaling.
Imports ZedGraph
Public Class FRM_MScale
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Text that is no number, such as "." or "1..2", leaves the axis unchanged, as empty
        ' fields do, but the form still closes.
        On Error GoTo CLOSE_FORM
        ' Comparing with "" as strings is true only for non-empty text.
        If Txt_MScale_Max.Text > "" And Txt_MScale_Min.Text > "" Then
            ' double_parser reads the "." that the key filter lets through under any regional
            ' setting.
            Dim Max As Double = FRM_Main.double_parser(Txt_MScale_Max.Text)
            Dim Min As Double = FRM_Main.double_parser(Txt_MScale_Min.Text)

            ' Equal bounds would give a zero-width axis, so they are ignored.
            If Max <> Min Then
                Dim f As Integer
                If Min > Max Then
                    Dim t As Double
                    t = Min
                    Min = Max
                    Max = t
                End If
                ' Index 0 gives 1 and index 1 gives 1000, so entering 2 with index 1 sets 2000.
                f = CInt(1000 ^ Combo_MScale.SelectedIndex)

                FRM_Main.zg1.GraphPane.YAxis.Scale.Max = Max * f
                FRM_Main.zg1.GraphPane.YAxis.Scale.Min = Min * f
                ' Recomputes the axis layout so the new range takes effect.
                FRM_Main.zg1.AxisChange()
                FRM_Main.context_menue_manuellscale = True
                FRM_Main.context_menue_autoscale = False
            End If

        End If
CLOSE_FORM:
        Me.Close()
    End Sub

    Private Sub Txt_MScale_Min_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_MScale_Min.KeyPress
        ' And binds tighter than Or, so the length cap limits only digits. Backspace and "."
        ' always pass.
        If AscW(e.KeyChar) = 8 Or AscW(e.KeyChar) = AscW(".") Or (IsNumeric(e.KeyChar)) = True And Len(Txt_MScale_Min.Text) <= 5 Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub FRM_MScale_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Re-enables the main form on every close, including the error jump.
        FRM_Main.Enabled = True
    End Sub

    Private Sub FRM_MScale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        language_change(FRM_Main.language, "MSCALE")
        ' Starts at factor 1.
        Combo_MScale.SelectedIndex = 0
    End Sub

    Private Sub Txt_MScale_Max_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_MScale_Max.KeyPress
        ' Enter submits, and the CR is then rejected below because it is not numeric.
        If AscW(e.KeyChar) = 13 Then
            Call Btn_OK_Click(Me, Nothing)
        End If
        If AscW(e.KeyChar) = 8 Or AscW(e.KeyChar) = AscW(".") Or (IsNumeric(e.KeyChar)) = True And Len(Txt_MScale_Max.Text) <= 5 Then
        Else
            e.Handled = True
        End If

    End Sub
End Class
