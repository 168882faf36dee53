''' <summary>
''' Lets the user edit a list of text entries, each with an on/off state, shown fifteen at a time in
''' fixed rows. Each row is a check box plus a link label that removes that row's entry. Two list
''' boxes serve only as parallel storage: the item at a given index in chtexts is the text, and the
''' item at the same index in CheckStates is its state, so every add or remove must touch both.
''' Entries come in through loadch (a bar-delimited string), loadch2 (a collection of strings) or
''' the add button. Every change ends in updchbox, which copies the visible window of the lists onto
''' the rows according to the scroll bar position, and row clicks map back to a list index by adding
''' the scroll offset.
''' </summary>
Public Class FileFilterForm
    ''' <summary>
    ''' Text of each entry; it is never placed on the form and is used only as an ordered list.
    ''' </summary>
    Public chtexts As New ListBox
    ''' <summary>
    ''' State of each entry, at the same index as its text. Items may be the strings "True"/"False"
    ''' (from loadch and the add button) or Boolean True (from loadch2); chche takes them as Boolean
    ''' either way.
    ''' </summary>
    Public CheckStates As New ListBox

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the result is set here; the entries stay in the two public lists and nothing is
        ' copied or saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel does not undo changes made to the lists while the form was open.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads pairs of fields in which every field is followed by a bar, text first and state
    ''' second, appending to whatever is already listed. InStr is 1-based, so Substring(0, pos - 1)
    ''' is the field before the bar and Substring(pos) is the rest after it. Example:
    ''' "a.txt|True|b.log|False|" adds "a.txt"/"True", then "b.log"/"False", and leaves "" to end
    ''' the loop. An empty input only redraws. If a field lacks its closing bar, InStr returns 0 and
    ''' Substring(0, -1) throws.
    ''' </summary>
    Public Sub loadch(ByVal kite As String)
        Do Until kite = ""
            chtexts.Items.Add(kite.Substring(0, InStr(kite, "|") - 1))
            kite = kite.Substring(InStr(kite, "|"))
            CheckStates.Items.Add(kite.Substring(0, InStr(kite, "|") - 1))
            kite = kite.Substring(InStr(kite, "|"))
        Loop
        updchbox()
    End Sub

    ''' <summary>
    ''' Marks each given text as on. An existing entry, found by IndexOf comparing string values,
    ''' has its state set to True, and a new one is appended with True. A text repeated in the
    ''' collection is added once, since its second occurrence finds the first. Entries absent from
    ''' the collection keep their state.
    ''' </summary>
    Public Sub loadch2(ByVal kite As Collections.ObjectModel.Collection(Of String))
        Dim i As Integer
        For i = 0 To kite.Count - 1
            Dim index As Integer = chtexts.Items.IndexOf(kite.Item(i))
            If index = -1 Then
                chtexts.Items.Add(kite.Item(i))
                CheckStates.Items.Add(True)
            Else
                CheckStates.Items.Item(index) = True
            End If
        Next
        updchbox()
    End Sub

    ''' <summary>
    ''' Redraws the fifteen rows from the lists; row i shows the item at index i + scroll value - 1.
    ''' </summary>
    Private Sub updchbox()
        Dim i As Integer
        If chtexts.Items.Count > 15 Then
            ' Maximum is count - 6 because a user can scroll only up to Maximum - LargeChange + 1.
            ' With a LargeChange of 10 that is count - 15, which puts the last item on row 15.
            ' Example: 20 items give Maximum 14 and a top value of 5, so the rows show indices 5
            ' to 19.
            VScrollBar1.Maximum = chtexts.Items.Count - 6
            VScrollBar1.Enabled = True
            For i = 1 To 15
                chtext(i, chtexts.Items.Item(i + VScrollBar1.Value - 1))
                ' Setting Checked raises CheckedChanged when the value differs, which runs
                ' checkedchange and so updchbox again. That handler writes the same value back to
                ' the same index, and the nested redraw only sets rows to values already stored,
                ' so the recursion ends.
                chche(i, CheckStates.Items(i + VScrollBar1.Value - 1))
                showch(i)
            Next
        Else
            ' With 15 or fewer items every one fits, so the scroll offset is not used and rows
            ' past the last item are hidden.
            VScrollBar1.Enabled = False
            For i = 1 To 15
                If i <= chtexts.Items.Count Then
                    chtext(i, chtexts.Items.Item(i - 1))
                    chche(i, CheckStates.Items(i - 1))
                    showch(i)
                Else
                    hidech(i)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Row numbers outside 1 to 15 match no case and change nothing.
    ''' </summary>
    Private Sub chtext(ByVal i As Integer, ByVal value As String)
        Select Case i
            Case 1
                CheckBox1.Text = value
            Case 2
                CheckBox2.Text = value
            Case 3
                CheckBox3.Text = value
            Case 4
                CheckBox4.Text = value
            Case 5
                CheckBox5.Text = value
            Case 6
                CheckBox6.Text = value
            Case 7
                CheckBox7.Text = value
            Case 8
                CheckBox8.Text = value
            Case 9
                CheckBox9.Text = value
            Case 10
                CheckBox10.Text = value
            Case 11
                CheckBox11.Text = value
            Case 12
                CheckBox12.Text = value
            Case 13
                CheckBox13.Text = value
            Case 14
                CheckBox14.Text = value
            Case 15
                CheckBox15.Text = value
        End Select
    End Sub
    ''' <summary>
    ''' Sets row i's check box; a state string such as "True" is converted to Boolean on the call.
    ''' </summary>
    Private Sub chche(ByVal i As Integer, ByVal value As Boolean)
        Select Case i
            Case 1
                CheckBox1.Checked = value
            Case 2
                CheckBox2.Checked = value
            Case 3
                CheckBox3.Checked = value
            Case 4
                CheckBox4.Checked = value
            Case 5
                CheckBox5.Checked = value
            Case 6
                CheckBox6.Checked = value
            Case 7
                CheckBox7.Checked = value
            Case 8
                CheckBox8.Checked = value
            Case 9
                CheckBox9.Checked = value
            Case 10
                CheckBox10.Checked = value
            Case 11
                CheckBox11.Checked = value
            Case 12
                CheckBox12.Checked = value
            Case 13
                CheckBox13.Checked = value
            Case 14
                CheckBox14.Checked = value
            Case 15
                CheckBox15.Checked = value
        End Select
    End Sub
    ''' <summary>
    ''' Hides both the check box and the remove link so an unused row shows neither.
    ''' </summary>
    Private Sub hidech(ByVal i As Integer)
        Select Case i
            Case 1
                CheckBox1.Hide()
                LinkLabel1.Hide()
            Case 2
                CheckBox2.Hide()
                LinkLabel2.Hide()
            Case 3
                CheckBox3.Hide()
                LinkLabel3.Hide()
            Case 4
                CheckBox4.Hide()
                LinkLabel4.Hide()
            Case 5
                CheckBox5.Hide()
                LinkLabel5.Hide()
            Case 6
                CheckBox6.Hide()
                LinkLabel6.Hide()
            Case 7
                CheckBox7.Hide()
                LinkLabel7.Hide()
            Case 8
                CheckBox8.Hide()
                LinkLabel8.Hide()
            Case 9
                CheckBox9.Hide()
                LinkLabel9.Hide()
            Case 10
                CheckBox10.Hide()
                LinkLabel10.Hide()
            Case 11
                CheckBox11.Hide()
                LinkLabel11.Hide()
            Case 12
                CheckBox12.Hide()
                LinkLabel12.Hide()
            Case 13
                CheckBox13.Hide()
                LinkLabel13.Hide()
            Case 14
                CheckBox14.Hide()
                LinkLabel14.Hide()
            Case 15
                CheckBox15.Hide()
                LinkLabel15.Hide()
        End Select
    End Sub
    ''' <summary>
    ''' Shows both controls of row i; updchbox calls it after filling the row's text and state.
    ''' </summary>
    Private Sub showch(ByVal i As Integer)
        Select Case i
            Case 1
                CheckBox1.Show()
                LinkLabel1.Show()
            Case 2
                CheckBox2.Show()
                LinkLabel2.Show()
            Case 3
                CheckBox3.Show()
                LinkLabel3.Show()
            Case 4
                CheckBox4.Show()
                LinkLabel4.Show()
            Case 5
                CheckBox5.Show()
                LinkLabel5.Show()
            Case 6
                CheckBox6.Show()
                LinkLabel6.Show()
            Case 7
                CheckBox7.Show()
                LinkLabel7.Show()
            Case 8
                CheckBox8.Show()
                LinkLabel8.Show()
            Case 9
                CheckBox9.Show()
                LinkLabel9.Show()
            Case 10
                CheckBox10.Show()
                LinkLabel10.Show()
            Case 11
                CheckBox11.Show()
                LinkLabel11.Show()
            Case 12
                CheckBox12.Show()
                LinkLabel12.Show()
            Case 13
                CheckBox13.Show()
                LinkLabel13.Show()
            Case 14
                CheckBox14.Show()
                LinkLabel14.Show()
            Case 15
                CheckBox15.Show()
                LinkLabel15.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Also covers the case where nothing was loaded: with empty lists all fifteen rows are hidden
    ''' and the scroll bar is disabled.
    ''' </summary>
    Private Sub FileFilterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updchbox()
    End Sub

    ''' <summary>
    ''' Appends the typed text with state "True". Unlike loadch2, it adds the text even if it is
    ''' empty or already listed. It then clears and refocuses the box for the next entry.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        chtexts.Items.Add(TextBox1.Text)
        CheckStates.Items.Add("True")
        updchbox()
        TextBox1.Text = ""
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Scrolling only changes which list indexes the rows show, so a redraw is all that is needed.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        updchbox()
    End Sub

    ''' <summary>
    ''' Each of the fifteen handlers passes its row number and the new state to checkedchange.
    ''' </summary>
    Private Sub CheckBox1_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        checkedchange(1, CheckBox1.Checked)
    End Sub
    Private Sub CheckBox2_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        checkedchange(2, CheckBox2.Checked)
    End Sub
    Private Sub CheckBox3_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        checkedchange(3, CheckBox3.Checked)
    End Sub
    Private Sub CheckBox4_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        checkedchange(4, CheckBox4.Checked)
    End Sub
    Private Sub CheckBox5_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        checkedchange(5, CheckBox5.Checked)
    End Sub
    Private Sub CheckBox6_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        checkedchange(6, CheckBox6.Checked)
    End Sub
    Private Sub CheckBox7_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        checkedchange(7, CheckBox7.Checked)
    End Sub
    Private Sub CheckBox8_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        checkedchange(8, CheckBox8.Checked)
    End Sub
    Private Sub CheckBox9_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        checkedchange(9, CheckBox9.Checked)
    End Sub
    Private Sub CheckBox10_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        checkedchange(10, CheckBox10.Checked)
    End Sub
    Private Sub CheckBox11_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        checkedchange(11, CheckBox11.Checked)
    End Sub
    Private Sub CheckBox12_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        checkedchange(12, CheckBox12.Checked)
    End Sub
    Private Sub CheckBox13_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        checkedchange(13, CheckBox13.Checked)
    End Sub
    Private Sub CheckBox14_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        checkedchange(14, CheckBox14.Checked)
    End Sub
    Private Sub CheckBox15_Checkedchanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckedChanged
        checkedchange(15, CheckBox15.Checked)
    End Sub
    ''' <summary>
    ''' Converts the row number to a list index with the scroll offset and stores the state, so the
    ''' change survives scrolling. Example: with scroll value 5, row 3 is index 7.
    ''' </summary>
    Private Sub checkedchange(ByVal i As Integer, ByVal value As Boolean)
        CheckStates.Items(i + VScrollBar1.Value - 1) = value
        updchbox()
    End Sub

    ''' <summary>
    ''' Each link label removes the entry shown on its own row.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        delch(1)
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        delch(2)
    End Sub
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        delch(3)
    End Sub
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        delch(4)
    End Sub
    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        delch(5)
    End Sub
    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        delch(6)
    End Sub
    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        delch(7)
    End Sub
    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        delch(8)
    End Sub
    Private Sub LinkLabel9_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        delch(9)
    End Sub
    Private Sub LinkLabel10_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        delch(10)
    End Sub
    Private Sub LinkLabel11_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        delch(11)
    End Sub
    Private Sub LinkLabel12_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
        delch(12)
    End Sub
    Private Sub LinkLabel13_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel13.LinkClicked
        delch(13)
    End Sub
    Private Sub LinkLabel14_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel14.LinkClicked
        delch(14)
    End Sub
    Private Sub LinkLabel15_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel15.LinkClicked
        delch(15)
    End Sub

    ''' <summary>
    ''' Removes at the same index from both lists to keep them parallel, using the same row-to-index
    ''' mapping as checkedchange.
    ''' </summary>
    Private Sub delch(ByVal i As Integer)
        chtexts.Items.RemoveAt(i + VScrollBar1.Value - 1)
        CheckStates.Items.RemoveAt(i + VScrollBar1.Value - 1)
        ' Returns to the top so the offset starts from the first item of the shortened lists.
        ' Setting Value in code does not raise Scroll, hence the explicit redraw.
        VScrollBar1.Value = 0
        updchbox()
    End Sub
End Class
