''' <summary>
''' A popup that edits the current cell of Form1's grid. The user picks a mouse action, presses a
''' key, or clicks Win, Ctrl, Alt or Shift to build a combination. The choice is kept on the form's
''' own labels: highlight colours mark the action and modifier buttons, Label_Key holds the key
''' name, Label1 holds the key code or action name, and SubText builds Label_hide and Label2 from
''' the modifiers. Each handler ends in Go_Datagridview_text, which writes the shown text to the
''' cell and the codes to column 47, and sets or clears column 13 first. On load the cell is parsed
''' back into highlights, and the popup closes once it loses focus.
''' </summary>
Public Class KeyDe

    Private Sub KeyDe_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        ' Under Mono the close sends LostFocus again while the form is being disposed; closing
        ' again from there would recurse without end. With a window manager, Mono also hands the
        ' main window's loss of focus on to this popup as it opens, while the focus is still in it.
        If Not Me.Disposing AndAlso Not Me.ContainsFocus Then Me.Close()

    End Sub

    Private Sub KeyDe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both highlight sets start plain, so only what the parse below finds is lit.
        ' Label_Defult_Color also empties Label_Key, which is why the texts are cleared again just
        ' after.
        Label_Defult_Color()

        Label_Defult_Sub()

        Label_sub.Text = ""
        Label_hide.Text = ""
        Label_Key.Text = ""
        ' A "+" in the cell marks a modifier combination written by Go_Datagridview_text, such as
        ' "C/S + A", or "C/S +" when no key was chosen. Anything else is treated as a single
        ' action or key name.
        If Form1.MyDataGridView1.CurrentCell.Value.ToString.Contains("+") Then

            ' The separator has spaces on both sides, so "C/S + A" splits into "C/S" and "A". "C/S
            ' +" has no trailing space and stays one part, which leaves the modifier letters in
            ' parts(0) and no key.
            Dim parts As String() = Split(Form1.MyDataGridView1.CurrentCell.Value, " + ")

            '_______sub
            '_____Key
            Label_sub.Text = parts(0)

            ' SubText clears Label1 and Label2 but leaves Label_Key alone, so the key name set
            ' here survives into the write-back at the end of this branch.
            If parts.Length = 2 Then
                Label_Key.Text = parts(1)
            End If

            ' W, C, A and S are the letters SubText writes into Label_hide for Win, Ctrl, Alt and
            ' Shift. Only the modifier part is searched, so a key such as A lights nothing.
            If parts(0).Contains("W") Then
                Label_Win.BackColor = Color.DimGray
                Label_Win.ForeColor = Color.WhiteSmoke
            End If

            If parts(0).Contains("C") Then
                Label_Ctrl.BackColor = Color.DimGray
                Label_Ctrl.ForeColor = Color.WhiteSmoke
            End If

            If parts(0).Contains("A") Then
                Label_Alt.BackColor = Color.DimGray
                Label_Alt.ForeColor = Color.WhiteSmoke
            End If

            If parts(0).Contains("S") Then
                Label_Shift.BackColor = Color.DimGray
                Label_Shift.ForeColor = Color.WhiteSmoke
            End If

            ' SubText rebuilds the prefix from the highlighted modifiers and writes the row back,
            ' so opening the popup on a combo rewrites its cell and clears column 13. It also clears
            ' Label1, the key code, so that code is kept from the end of column 47 and written back.
            Dim KeyCode As String = Split(Form1.MyDataGridView1.Item(47, Form1.MyDataGridView1.CurrentRow.Index).Value, "/").Last
            SubText()
            Label1.Text = KeyCode
            Go_Datagridview_text()
        Else
            ' No "+" means the cell holds a single name. If it matches none of the nine action
            ' names below, for example a plain key name, it is only shown in Label_Key, and
            ' nothing is highlighted or written back.
            Label_Key.Text = Form1.MyDataGridView1.CurrentCell.Value

            ' Each branch calls Label_Defult_Color, which blanks Label_Key, so the name is set
            ' again at the end of the branch.
            If Label_Key.Text = "Click" Then
                Label_Defult_Color()
                Label_Defult_Sub()

                Label_Click.BackColor = Color.DimGray
                Label_Click.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Click"

            End If
            If Label_Key.Text = "Double Click" Then
                Label_Defult_Color()
                Label_Defult_Sub()
                Label_Double.BackColor = Color.DimGray
                Label_Double.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Double Click"

            End If
            If Label_Key.Text = "Right Click" Then
                Label_Defult_Color()
                Label_Defult_Sub()
                Label_Right.BackColor = Color.DimGray
                Label_Right.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Right Click"

            End If
            If Label_Key.Text = "Drag" Then
                Label_Defult_Color()
                Label_Defult_Sub()
                Label_Drag.BackColor = Color.DimGray
                Label_Drag.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Drag"

            End If
            If Label_Key.Text = "Drop" Then
                Label_Defult_Color()
                Label_Defult_Sub()
                Label_Drop.BackColor = Color.DimGray
                Label_Drop.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Drop"

            End If
            If Label_Key.Text = "Move" Then
                Label_Defult_Color()
                Label_Defult_Sub()
                Label_Move.BackColor = Color.DimGray
                Label_Move.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Move"

            End If
            If Label_Key.Text = "Text" Then
                Label_Defult_Color()
                Label_Defult_Sub()
                Label_Text.BackColor = Color.DimGray
                Label_Text.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Text"

            End If
            If Label_Key.Text = "Reset" Then

                Label_Defult_Color()
                Label_Defult_Sub()
                Label_Reset.BackColor = Color.DimGray
                Label_Reset.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Reset"



            End If
            If Label_Key.Text = "Reset S" Then
                Label_Defult_Color()
                Label_Defult_Sub()
                Label_S_Reset.BackColor = Color.DimGray
                Label_S_Reset.ForeColor = Color.WhiteSmoke
                Label_sub.Text = ""
                Label_hide.Text = ""
                Label_Key.Text = "Reset S"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the nine action buttons to unlit, with a WhiteSmoke back and a DimGray fore. It also
    ''' clears Label_Key, because a key and an action never stay chosen together. The modifier
    ''' buttons are left as they are, so a key pressed afterwards still combines with them.
    ''' </summary>
    Public Sub Label_Defult_Color()
        Label_Click.BackColor = Color.WhiteSmoke
        Label_Double.BackColor = Color.WhiteSmoke
        Label_Right.BackColor = Color.WhiteSmoke
        Label_Drag.BackColor = Color.WhiteSmoke
        Label_Drop.BackColor = Color.WhiteSmoke
        Label_Move.BackColor = Color.WhiteSmoke
        Label_Text.BackColor = Color.WhiteSmoke
        Label_Reset.BackColor = Color.WhiteSmoke
        Label_S_Reset.BackColor = Color.WhiteSmoke

        Label_Click.ForeColor = Color.DimGray
        Label_Double.ForeColor = Color.DimGray
        Label_Right.ForeColor = Color.DimGray
        Label_Drag.ForeColor = Color.DimGray
        Label_Drop.ForeColor = Color.DimGray
        Label_Move.ForeColor = Color.DimGray
        Label_Text.ForeColor = Color.DimGray
        Label_Reset.ForeColor = Color.DimGray
        Label_S_Reset.ForeColor = Color.DimGray
        Label_Key.Text = ""
    End Sub

    ''' <summary>
    ''' Unlights the four modifier buttons. SubText reads "lit" from ForeColor and the toggle
    ''' handlers read it from BackColor, so both colours are always set as a pair.
    ''' </summary>
    Public Sub Label_Defult_Sub()

        Label_Ctrl.BackColor = Color.WhiteSmoke
        Label_Shift.BackColor = Color.WhiteSmoke
        Label_Alt.BackColor = Color.WhiteSmoke
        Label_Win.BackColor = Color.WhiteSmoke
        Label_Ctrl.ForeColor = Color.DimGray
        Label_Shift.ForeColor = Color.DimGray
        Label_Alt.ForeColor = Color.DimGray
        Label_Win.ForeColor = Color.DimGray
    End Sub
    Private Sub KeyDe_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Keys that are themselves modifiers are ignored, so pressing Ctrl alone neither replaces
        ' the key nor enters the cell. Modifiers are chosen only by clicking their buttons.
        If e.KeyCode <> Keys.Shift AndAlso e.KeyCode <> Keys.ShiftKey AndAlso e.KeyCode <> Keys.LShiftKey AndAlso e.KeyCode <> Keys.RShiftKey AndAlso e.KeyCode <> Keys.Control AndAlso e.KeyCode <> Keys.ControlKey AndAlso e.KeyCode <> Keys.LControlKey AndAlso e.KeyCode <> Keys.RControlKey AndAlso e.KeyCode <> Keys.Menu AndAlso e.KeyCode <> Keys.LMenu AndAlso e.KeyCode <> Keys.RMenu AndAlso e.KeyCode <> Keys.Alt AndAlso e.KeyCode <> Keys.LWin AndAlso e.KeyCode <> Keys.RWin Then
            ' Only the action highlights are reset here. The modifier highlights, Label_hide and
            ' Label2 stay, so pressing A while Ctrl is lit yields "C + A".
            Label_Defult_Color()
            Label_Key.Text = e.KeyCode.ToString
            ' KeyValue is the numeric key code, for example 65 for A. It becomes the last "/"
            ' field of column 47, which is where KeyDe_Load reads it back from.
            Label1.Text = e.KeyValue.ToString
            ' A keyboard choice clears column 13, as the Text, Reset and combination paths do. The
            ' mouse actions set it to "C" instead.
            If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value <> "" Then
                Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = ""
            End If

            Go_Datagridview_text()

        End If
    End Sub
    ''' <summary>
    ''' Writes the current choice to the grid. The cell gets the text the load parse expects, and
    ''' column 47 of the same row gets the "/"-separated codes. It reads the labels only, so callers
    ''' must finish setting them before calling it.
    ''' </summary>
    Private Sub Go_Datagridview_text()

        ' An empty Label_hide means no modifier is lit, so the cell is just the key or action name
        ' and column 47 its code or name.
        If Label_hide.Text = "" Then

            Form1.MyDataGridView1.CurrentCell.Value = Label_Key.Text

            Form1.MyDataGridView1.Item(47, Form1.MyDataGridView1.CurrentRow.Index).Value = Label1.Text

        Else

            ' Modifiers are lit but no key is set yet, which happens right after a modifier button
            ' is toggled.
            If Label_Key.Text = "" Then


                ' SubText always ends Label_hide with "/", and this drops it. "C/S/" becomes "C/S
                ' +", which still contains "+" for the next load.
                Form1.MyDataGridView1.CurrentCell.Value = Label_hide.Text.Remove(Label_hide.Text.Length - 1) + " +"


                ' Label2 is built under the same conditions as Label_hide, so it is never empty
                ' here. "17/16/" becomes "17/16".
                Form1.MyDataGridView1.Item(47, Form1.MyDataGridView1.CurrentRow.Index).Value = Label2.Text.Remove(Label2.Text.Length - 1)
            Else

                ' With Ctrl and Shift lit and key A, "C/S/" and "A" give "C/S + A". This is the
                ' form the load split on " + " turns back into modifiers and key.
                Form1.MyDataGridView1.CurrentCell.Value = Label_hide.Text.Remove(Label_hide.Text.Length - 1) + " + " & Label_Key.Text


                ' Continuing that example, column 47 becomes "17/16/65". KeyDe_Load takes the text
                ' after the last "/" as the key code.
                Form1.MyDataGridView1.Item(47, Form1.MyDataGridView1.CurrentRow.Index).Value = Label2.Text.Remove(Label2.Text.Length - 1) + "/" + Label1.Text
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each action handler follows the same steps. It clears both highlight sets and every code
    ''' label, lights its own button, and puts its name into both Label_Key and Label1. Column 47
    ''' therefore gets the action name, not a number.
    ''' </summary>
    Private Sub Label_Click_Click(sender As Object, e As EventArgs) Handles Label_Click.Click
        Label_Defult_Color()
        Label_Defult_Sub()

        Label_Click.BackColor = Color.DimGray
        Label_Click.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Click"
        Label1.Text = "Click"
        ' The mouse actions Click, Double Click, Right Click, Drag, Drop and Move set column 13 to
        ' "C" only when it is empty, so an existing value is kept.
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "C"
        End If

        Go_Datagridview_text()

    End Sub

    Private Sub Label_Double_Click(sender As Object, e As EventArgs) Handles Label_Double.Click
        Label_Defult_Color()
        Label_Defult_Sub()
        Label_Double.BackColor = Color.DimGray
        Label_Double.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Double Click"
        Label1.Text = "Double Click"
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "C"
        End If

        Go_Datagridview_text()

    End Sub

    Private Sub Label_Right_Click(sender As Object, e As EventArgs) Handles Label_Right.Click

        Label_Defult_Color()
        Label_Defult_Sub()
        Label_Right.BackColor = Color.DimGray
        Label_Right.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Right Click"
        Label1.Text = "Right Click"
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "C"
        End If

        Go_Datagridview_text()
    End Sub

    Private Sub Label_Drag_Click(sender As Object, e As EventArgs) Handles Label_Drag.Click

        Label_Defult_Color()
        Label_Defult_Sub()
        Label_Drag.BackColor = Color.DimGray
        Label_Drag.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Drag"
        Label1.Text = "Drag"
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "C"
        End If

        Go_Datagridview_text()
    End Sub

    Private Sub Label_Drop_Click(sender As Object, e As EventArgs) Handles Label_Drop.Click

        Label_Defult_Color()
        Label_Defult_Sub()
        Label_Drop.BackColor = Color.DimGray
        Label_Drop.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Drop"
        Label1.Text = "Drop"
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "C"
        End If

        Go_Datagridview_text()
    End Sub

    Private Sub Label_Text_Click(sender As Object, e As EventArgs) Handles Label_Text.Click

        Label_Defult_Color()
        Label_Defult_Sub()
        Label_Text.BackColor = Color.DimGray
        Label_Text.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Text"
        Label1.Text = "Text"
        ' Text, Reset and Reset S do the opposite of the mouse actions and empty column 13.
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value <> "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = ""
        End If

        Go_Datagridview_text()
    End Sub

    Private Sub Label_Reset_Click(sender As Object, e As EventArgs) Handles Label_Reset.Click

        Label_Defult_Color()
        Label_Defult_Sub()
        Label_Reset.BackColor = Color.DimGray
        Label_Reset.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Reset"
        Label1.Text = "Reset"
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value <> "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = ""

        End If

        Go_Datagridview_text()
    End Sub

    Private Sub Label_S_Reset_Click(sender As Object, e As EventArgs) Handles Label_S_Reset.Click
        Label_Defult_Color()
        Label_Defult_Sub()
        Label_S_Reset.BackColor = Color.DimGray
        Label_S_Reset.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Reset S"
        Label1.Text = "Reset S"
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value <> "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = ""
        End If

        Go_Datagridview_text()
    End Sub

    Private Sub Label_Move_Click(sender As Object, e As EventArgs) Handles Label_Move.Click
        Label_Defult_Color()
        Label_Defult_Sub()
        Label_Move.BackColor = Color.DimGray
        Label_Move.ForeColor = Color.WhiteSmoke
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label_Key.Text = "Move"
        Label1.Text = "Move"
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "C"
        End If

        Go_Datagridview_text()
    End Sub


    ''' <summary>
    ''' Rebuilds the combination from the lit modifier buttons in a fixed order: Win, Ctrl, Alt,
    ''' Shift. The order does not depend on the click order. Each call starts from cleared labels,
    ''' so toggling a modifier off drops it from every string.
    ''' </summary>
    Private Sub SubText()
        Label_sub.Text = ""
        Label_hide.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        ' Label_sub is the readable form, such as "Ctrl + Shift + ". Go_Datagridview_text does not
        ' write it to the cell, but the empty check below relies on it.
        If Label_Win.ForeColor = Color.WhiteSmoke Then
            Label_sub.Text = "Win" + " + "
        End If
        If Label_Ctrl.ForeColor = Color.WhiteSmoke Then
            Label_sub.Text = Label_sub.Text + "Ctrl" + " + "
        End If
        If Label_Alt.ForeColor = Color.WhiteSmoke Then
            Label_sub.Text = Label_sub.Text + "Alt" + " + "
        End If
        If Label_Shift.ForeColor = Color.WhiteSmoke Then
            Label_sub.Text = Label_sub.Text + "Shift" + " + "
        End If

        ' Label_hide gets one letter and a trailing "/" per lit modifier, for example "C/S/" for
        ' Ctrl and Shift. These letters are what KeyDe_Load searches for.
        If Label_Win.ForeColor = Color.WhiteSmoke Then
            Label_hide.Text = "W" + "/"
        End If
        If Label_Ctrl.ForeColor = Color.WhiteSmoke Then
            Label_hide.Text = Label_hide.Text + "C" + "/"
        End If
        If Label_Alt.ForeColor = Color.WhiteSmoke Then
            Label_hide.Text = Label_hide.Text + "A" + "/"
        End If
        If Label_Shift.ForeColor = Color.WhiteSmoke Then
            Label_hide.Text = Label_hide.Text + "S" + "/"
        End If

        ' These numbers equal the Keys values for LWin, ControlKey, Menu and ShiftKey. They are
        ' appended in the same order as the letters, so Label_hide and Label2 always have the same
        ' number of fields.
        If Label_Win.ForeColor = Color.WhiteSmoke Then
            Label2.Text = "91" + "/"
        End If
        If Label_Ctrl.ForeColor = Color.WhiteSmoke Then
            Label2.Text = Label2.Text + "17" + "/"
        End If
        If Label_Alt.ForeColor = Color.WhiteSmoke Then
            Label2.Text = Label2.Text + "18" + "/"
        End If
        If Label_Shift.ForeColor = Color.WhiteSmoke Then
            Label2.Text = Label2.Text + "16" + "/"
        End If

        ' Any modifier combination clears column 13.
        If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value <> "" Then
            Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = ""
        End If

        ' With no modifier left lit, the popup falls back to a plain Click. This path sets column
        ' 13 to "C" again if it is empty, so the cell is never left with an empty combination.
        If Label_sub.Text = "" Then
            Label_Defult_Color()
            Label_Defult_Sub()
            Label_Click.BackColor = Color.DimGray
            Label_Click.ForeColor = Color.WhiteSmoke
            Label_sub.Text = ""
            Label_hide.Text = ""
            Label1.Text = ""
            Label2.Text = ""
            Label_Key.Text = "Click"
            Label1.Text = "Click"
            If Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "" Then
                Form1.MyDataGridView1.Item(13, Form1.MyDataGridView1.CurrentRow.Index).Value = "C"
            End If
        End If

        ' Writes whichever result was reached: the combination, or the Click fallback.
        Go_Datagridview_text()

    End Sub

    ''' <summary>
    ''' Each modifier handler follows the same steps. Label_Defult_Color drops any chosen action or
    ''' key first, so after a toggle the cell shows only the modifiers, such as "C +", until a key
    ''' is pressed.
    ''' </summary>
    Private Sub Label_Ctrl_Click(sender As Object, e As EventArgs) Handles Label_Ctrl.Click
        Label_Defult_Color()

        ' BackColor decides on or off, and ForeColor is set with it because SubText reads
        ' ForeColor.
        If Label_Ctrl.BackColor = Color.DimGray Then
            Label_Ctrl.BackColor = Color.WhiteSmoke
            Label_Ctrl.ForeColor = Color.DimGray
        Else
            Label_Ctrl.BackColor = Color.DimGray
            Label_Ctrl.ForeColor = Color.WhiteSmoke
        End If

        ' SubText both rebuilds the strings and writes to the grid, so every click on a modifier
        ' updates the cell at once.
        SubText()
    End Sub

    ''' <summary>
    ''' Same toggle as Ctrl, for Shift, with letter S and code 16 in SubText.
    ''' </summary>
    Private Sub Label_Shift_Click(sender As Object, e As EventArgs) Handles Label_Shift.Click
        Label_Defult_Color()

        If Label_Shift.BackColor = Color.DimGray Then
            Label_Shift.BackColor = Color.WhiteSmoke
            Label_Shift.ForeColor = Color.DimGray
        Else
            Label_Shift.BackColor = Color.DimGray
            Label_Shift.ForeColor = Color.WhiteSmoke
        End If
        SubText()

    End Sub

    ''' <summary>
    ''' Same toggle as Ctrl, for Alt, with letter A and code 18 in SubText.
    ''' </summary>
    Private Sub Label_Alt_Click(sender As Object, e As EventArgs) Handles Label_Alt.Click
        Label_Defult_Color()

        If Label_Alt.BackColor = Color.DimGray Then
            Label_Alt.BackColor = Color.WhiteSmoke
            Label_Alt.ForeColor = Color.DimGray
        Else
            Label_Alt.BackColor = Color.DimGray
            Label_Alt.ForeColor = Color.WhiteSmoke
        End If

        SubText()
    End Sub

    ''' <summary>
    ''' Same toggle as Ctrl, for Win, with letter W and code 91 in SubText. Win always comes first
    ''' in the built strings.
    ''' </summary>
    Private Sub Label_Win_Click(sender As Object, e As EventArgs) Handles Label_Win.Click
        Label_Defult_Color()

        If Label_Win.BackColor = Color.DimGray Then
            Label_Win.BackColor = Color.WhiteSmoke
            Label_Win.ForeColor = Color.DimGray
        Else
            Label_Win.BackColor = Color.DimGray
            Label_Win.ForeColor = Color.WhiteSmoke
        End If

        SubText()
    End Sub


End Class
