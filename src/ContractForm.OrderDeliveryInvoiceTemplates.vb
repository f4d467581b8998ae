Imports System.Data.SqlClient
Imports System.Windows

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leaving GroupATextBox8 rewrites its text through FormatFixedLengthCode with the arguments 5
    ''' and 2, then RenderSheetA redraws from the rewritten value. This runs whatever AutoRefresh
    ''' holds and never touches dvabspeichernbutton.
    ''' </summary>
    Private Sub FormatAbTextBox8(sender As System.Object, e As System.EventArgs) Handles GroupATextBox8.Leave

        GroupATextBox8.Text = FormDataLoader.FormatFixedLengthCode(GroupATextBox8.Text, 5, 2)
        Call FormDataLoader.RenderSheetA()

    End Sub

    ''' <summary>
    ''' FieldTextBox9 is handled exactly like GroupATextBox8. SaveAbSettings later writes its
    ''' formatted text behind the ninth decoded fragment.
    ''' </summary>
    Private Sub FormatAbTextBox9(sender As System.Object, e As System.EventArgs) Handles FieldTextBox9.Leave

        FieldTextBox9.Text = FormDataLoader.FormatFixedLengthCode(FieldTextBox9.Text, 5, 2)
        Call FormDataLoader.RenderSheetA()

    End Sub

    ''' <summary>
    ''' FieldTextBox10 is reformatted with the same 5 and 2 arguments before RenderSheetA runs, so
    ''' once focus has left, the render sees the formatted text rather than the raw entry.
    ''' </summary>
    Private Sub FormatAbTextBox10(sender As System.Object, e As System.EventArgs) Handles FieldTextBox10.Leave

        FieldTextBox10.Text = FormDataLoader.FormatFixedLengthCode(FieldTextBox10.Text, 5, 2)
        Call FormDataLoader.RenderSheetA()

    End Sub

    ''' <summary>
    ''' Same Leave handling for FieldTextBox11; the formatted text is what SaveAbSettings sends to
    ''' kuerzel.
    ''' </summary>
    Private Sub FormatAbTextBox11(sender As System.Object, e As System.EventArgs) Handles FieldTextBox11.Leave

        FieldTextBox11.Text = FormDataLoader.FormatFixedLengthCode(FieldTextBox11.Text, 5, 2)
        Call FormDataLoader.RenderSheetA()

    End Sub

    ''' <summary>
    ''' FieldTextBox12, the last text value in the kuerzel update, is normalised the same way before
    ''' RenderSheetA.
    ''' </summary>
    Private Sub FormatAbTextBox12(sender As System.Object, e As System.EventArgs) Handles FieldTextBox12.Leave

        FieldTextBox12.Text = FormDataLoader.FormatFixedLengthCode(FieldTextBox12.Text, 5, 2)
        Call FormDataLoader.RenderSheetA()

    End Sub

    ''' <summary>
    ''' Writes GroupATextBox1 to 12 and eight checkbox flags into kuerzel as one UPDATE statement on
    ''' a fresh connection, then hides dvabspeichernbutton. The statement is assembled by plain
    ''' string concatenation, so the order of the append lines below is the order of the SET list.
    ''' </summary>
    Private Sub SaveAbSettings(sender As System.Object, e As System.EventArgs) Handles dvabspeichernbutton.Click

        Call FormDataLoader.ResetSearchBox()

        Dim sqlConnection1 As SqlConnection
        Dim sqlConnectionSb As SqlConnectionStringBuilder
        Dim sqlCommand1 As SqlCommand

        Dim sqlinsert As String

        Try
            ' Each save opens its own connection from ServerName, DatabaseName, UserName and
            ' Password with integrated security switched off, and closes it after the single
            ' statement.
            sqlConnection1 = New SqlConnection
            sqlConnectionSb = New SqlConnectionStringBuilder
            sqlinsert = ""

            sqlConnectionSb.DataSource = ServerName
            sqlConnectionSb.InitialCatalog = DatabaseName
            sqlConnectionSb.IntegratedSecurity = False
            sqlConnectionSb.UserID = UserName
            sqlConnectionSb.Password = Password

            sqlConnection1.ConnectionString = sqlConnectionSb.ConnectionString


            sqlConnection1.Open()

            sqlinsert = "UPDATE kuerzel SET "
            ' The first decoded fragment follows "SET " directly, and each later one follows the
            ' previous value, so the text runs fragment, value, fragment, value. Every value first
            ' passes through ReplaceDashesWithSlash.
            sqlinsert = sqlinsert + StringDecoder.Decode("gĳȼ") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox1.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȰ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox2.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȱ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox3.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȶ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox4.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȷ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox5.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȴ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox6.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȵ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox7.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȺ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupATextBox8.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȻ̼") + FormDataLoader.ReplaceDashesWithSlash(FieldTextBox9.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̲м") + FormDataLoader.ReplaceDashesWithSlash(FieldTextBox10.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̳м") + FormDataLoader.ReplaceDashesWithSlash(FieldTextBox11.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̰м") + FormDataLoader.ReplaceDashesWithSlash(FieldTextBox12.Text)

            ' Each checkbox sets one bracketed column whose name comes from a form field: checked
            ' stores the decoded marker, unchecked an empty string. The pairing does not follow
            ' the box numbers: box 3 writes fld15, box 6 fld18, FlagCheckBox9 fld19 and
            ' FlagCheckBox10 fld22.
            If GroupACheckBox1.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld16 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld16 + "] = ''"
            End If
            If GroupACheckBox2.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld17 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld17 + "] = ''"
            End If
            If GroupACheckBox3.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld15 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld15 + "] = ''"
            End If
            If GroupACheckBox4.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld20 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld20 + "] = ''"
            End If
            If GroupACheckBox5.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld21 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld21 + "] = ''"
            End If
            If GroupACheckBox6.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld18 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld18 + "] = ''"
            End If
            If FlagCheckBox9.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld19 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld19 + "] = ''"
            End If
            If FlagCheckBox10.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld22 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld22 + "] = ''"
            End If
            ' Only rows whose fkab column holds 'X' are changed; the column name itself comes from
            ' the fkab field.
            sqlinsert = sqlinsert + " where " + fkab + " = 'X'"

            sqlCommand1 = New SqlCommand(sqlinsert, sqlConnection1)
            sqlinsert = CStr(sqlCommand1.ExecuteNonQuery())

            sqlConnection1.Close()

            ' The button is hidden only after ExecuteNonQuery has returned. If building or running
            ' the statement throws, ReportError runs and the button stays visible for another
            ' attempt.
            dvabspeichernbutton.Visible = False

        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ListCheckBox1 shows or hides ListTextBox1 together with dvlslabel1. While AutoRefresh is
    ''' True, the change also reveals dvlsspeichernbutton and calls RenderSheetB; while it is False,
    ''' only visibility changes and nothing is flagged for saving.
    ''' </summary>
    Private Sub ToggleVlsOption1(sender As System.Object, e As System.EventArgs) Handles ListCheckBox1.CheckedChanged
        If ListCheckBox1.Checked = True Then
            ListTextBox1.Visible = True
            dvlslabel1.Visible = True
        Else
            ListTextBox1.Visible = False
            dvlslabel1.Visible = False
        End If
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
            Call FormDataLoader.RenderSheetB()
        End If
    End Sub

    ''' <summary>
    ''' OptionCheckBox2 drives ListTextBox2 and dvlslabel2 in the same way; SaveVlsSettings stores
    ''' its state in fld17.
    ''' </summary>
    Private Sub ToggleVlsOption2(sender As System.Object, e As System.EventArgs) Handles OptionCheckBox2.CheckedChanged
        If OptionCheckBox2.Checked = True Then
            ListTextBox2.Visible = True
            dvlslabel2.Visible = True
        Else
            ListTextBox2.Visible = False
            dvlslabel2.Visible = False
        End If
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
            Call FormDataLoader.RenderSheetB()
        End If
    End Sub

    ''' <summary>
    ''' OptionCheckBox4 drives ListTextBox4 and dvlslabel4; its state ends up in fld20.
    ''' </summary>
    Private Sub ToggleVlsOption4(sender As System.Object, e As System.EventArgs) Handles OptionCheckBox4.CheckedChanged
        If OptionCheckBox4.Checked = True Then
            ListTextBox4.Visible = True
            dvlslabel4.Visible = True
        Else
            ListTextBox4.Visible = False
            dvlslabel4.Visible = False
        End If
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
            Call FormDataLoader.RenderSheetB()
        End If
    End Sub

    ''' <summary>
    ''' OptionCheckBox5 drives ListTextBox5 and dvlslabel5; its state ends up in fld21.
    ''' </summary>
    Private Sub ToggleVlsOption5(sender As System.Object, e As System.EventArgs) Handles OptionCheckBox5.CheckedChanged
        If OptionCheckBox5.Checked = True Then
            ListTextBox5.Visible = True
            dvlslabel5.Visible = True
        Else
            ListTextBox5.Visible = False
            dvlslabel5.Visible = False
        End If
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
            Call FormDataLoader.RenderSheetB()
        End If
    End Sub

    ''' <summary>
    ''' OptionCheckBox6 drives ListTextBox6 and dvlslabel6; its state is saved to fld18, not to a
    ''' column numbered after the box.
    ''' </summary>
    Private Sub ToggleVlsOption6(sender As System.Object, e As System.EventArgs) Handles OptionCheckBox6.CheckedChanged
        If OptionCheckBox6.Checked = True Then
            ListTextBox6.Visible = True
            dvlslabel6.Visible = True
        Else
            ListTextBox6.Visible = False
            dvlslabel6.Visible = False
        End If
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
            Call FormDataLoader.RenderSheetB()
        End If
    End Sub

    ''' <summary>
    ''' ListCheckBox9 drives ListTextBox9 and dvlslabel9; its state is saved to fld19.
    ''' </summary>
    Private Sub ToggleVlsOption9(sender As System.Object, e As System.EventArgs) Handles ListCheckBox9.CheckedChanged
        If ListCheckBox9.Checked = True Then
            ListTextBox9.Visible = True
            dvlslabel9.Visible = True
        Else
            ListTextBox9.Visible = False
            dvlslabel9.Visible = False
        End If
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
            Call FormDataLoader.RenderSheetB()
        End If
    End Sub

    ''' <summary>
    ''' ListCheckBox10 drives ListTextBox10 and dvlslabel10; its state is saved to fld22.
    ''' </summary>
    Private Sub ToggleVlsOption10(sender As System.Object, e As System.EventArgs) Handles ListCheckBox10.CheckedChanged
        If ListCheckBox10.Checked = True Then
            ListTextBox10.Visible = True
            dvlslabel10.Visible = True
        Else
            ListTextBox10.Visible = False
            dvlslabel10.Visible = False
        End If
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
            Call FormDataLoader.RenderSheetB()
        End If
    End Sub

    ''' <summary>
    ''' Typing in ListTextBox1 only reveals dvlsspeichernbutton, and only while AutoRefresh is True;
    ''' RenderSheetB waits until the box is left.
    ''' </summary>
    Private Sub ShowVlsSaveButton1(sender As System.Object, e As System.EventArgs) Handles ListTextBox1.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for ListTextBox2.
    ''' </summary>
    Private Sub ShowVlsSaveButton2(sender As System.Object, e As System.EventArgs) Handles ListTextBox2.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Handler number 3 is wired to ListTextBox4, so from here on each handler number is one below
    ''' the number of its text box.
    ''' </summary>
    Private Sub ShowVlsSaveButton3(sender As System.Object, e As System.EventArgs) Handles ListTextBox4.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox5.
    ''' </summary>
    Private Sub ShowVlsSaveButton4(sender As System.Object, e As System.EventArgs) Handles ListTextBox5.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox6.
    ''' </summary>
    Private Sub ShowVlsSaveButton5(sender As System.Object, e As System.EventArgs) Handles ListTextBox6.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox7, which the save writes behind the seventh decoded fragment.
    ''' </summary>
    Private Sub ShowVlsSaveButton6(sender As System.Object, e As System.EventArgs) Handles ListTextBox7.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox8.
    ''' </summary>
    Private Sub ShowVlsSaveButton7(sender As System.Object, e As System.EventArgs) Handles ListTextBox8.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox9.
    ''' </summary>
    Private Sub ShowVlsSaveButton8(sender As System.Object, e As System.EventArgs) Handles ListTextBox9.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox10.
    ''' </summary>
    Private Sub ShowVlsSaveButton9(sender As System.Object, e As System.EventArgs) Handles ListTextBox10.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox11.
    ''' </summary>
    Private Sub ShowVlsSaveButton10(sender As System.Object, e As System.EventArgs) Handles ListTextBox11.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to ListTextBox12, the last text value in the firma update.
    ''' </summary>
    Private Sub ShowVlsSaveButton11(sender As System.Object, e As System.EventArgs) Handles ListTextBox12.TextChanged
        If AutoRefresh = True Then
            dvlsspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving ListTextBox1 replaces its text with FormatFixedLengthCode(text, 5, 2) and redraws
    ''' through RenderSheetB. If the formatted text differs from what was typed, the assignment
    ''' raises TextChanged, so with AutoRefresh True the save button also appears.
    ''' </summary>
    Private Sub FormatVlsTextBox1(sender As System.Object, e As System.EventArgs) Handles ListTextBox1.Leave

        ListTextBox1.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox1.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox2, whose TextChanged handler likewise reveals the save button when
    ''' formatting changes the text.
    ''' </summary>
    Private Sub FormatVlsTextBox2(sender As System.Object, e As System.EventArgs) Handles ListTextBox2.Leave

        ListTextBox2.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox2.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox4.
    ''' </summary>
    Private Sub FormatVlsTextBox4(sender As System.Object, e As System.EventArgs) Handles ListTextBox4.Leave

        ListTextBox4.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox4.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox5.
    ''' </summary>
    Private Sub FormatVlsTextBox5(sender As System.Object, e As System.EventArgs) Handles ListTextBox5.Leave

        ListTextBox5.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox5.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox6.
    ''' </summary>
    Private Sub FormatVlsTextBox6(sender As System.Object, e As System.EventArgs) Handles ListTextBox6.Leave

        ListTextBox6.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox6.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' ListTextBox7 is formatted and redrawn the same way, even though no checkbox here changes its
    ''' visibility.
    ''' </summary>
    Private Sub FormatVlsTextBox7(sender As System.Object, e As System.EventArgs) Handles ListTextBox7.Leave

        ListTextBox7.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox7.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox8.
    ''' </summary>
    Private Sub FormatVlsTextBox8(sender As System.Object, e As System.EventArgs) Handles ListTextBox8.Leave

        ListTextBox8.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox8.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox9.
    ''' </summary>
    Private Sub FormatVlsTextBox9(sender As System.Object, e As System.EventArgs) Handles ListTextBox9.Leave

        ListTextBox9.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox9.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox10.
    ''' </summary>
    Private Sub FormatVlsTextBox10(sender As System.Object, e As System.EventArgs) Handles ListTextBox10.Leave

        ListTextBox10.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox10.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox11.
    ''' </summary>
    Private Sub FormatVlsTextBox11(sender As System.Object, e As System.EventArgs) Handles ListTextBox11.Leave

        ListTextBox11.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox11.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Same for ListTextBox12.
    ''' </summary>
    Private Sub FormatVlsTextBox12(sender As System.Object, e As System.EventArgs) Handles ListTextBox12.Leave

        ListTextBox12.Text = FormDataLoader.FormatFixedLengthCode(ListTextBox12.Text, 5, 2)
        Call FormDataLoader.RenderSheetB()

    End Sub

    ''' <summary>
    ''' Follows the same connect, build, execute and hide-button sequence as SaveAbSettings, but
    ''' targets firma. It writes eleven text values (ListTextBox1, 2 and 4 to 12) and seven flags,
    ''' and limits the update to the row matching dvlsidneu.
    ''' </summary>
    Private Sub SaveVlsSettings(sender As System.Object, e As System.EventArgs) Handles dvlsspeichernbutton.Click

        Call FormDataLoader.ResetSearchBox()

        Dim sqlConnection1 As SqlConnection
        Dim sqlConnectionSb As SqlConnectionStringBuilder
        Dim sqlCommand1 As SqlCommand

        Dim sqlinsert As String

        Try
            sqlConnection1 = New SqlConnection
            sqlConnectionSb = New SqlConnectionStringBuilder
            sqlinsert = ""

            sqlConnectionSb.DataSource = ServerName
            sqlConnectionSb.InitialCatalog = DatabaseName
            sqlConnectionSb.IntegratedSecurity = False
            sqlConnectionSb.UserID = UserName
            sqlConnectionSb.Password = Password

            sqlConnection1.ConnectionString = sqlConnectionSb.ConnectionString


            sqlConnection1.Open()

            sqlinsert = "UPDATE firma SET "
            ' Each box gets the same decoded fragment as the equally numbered box in
            ' SaveAbSettings. The fragment paired there with box 3 does not appear here, so
            ' ListTextBox2's value is followed directly by box 4's fragment.
            sqlinsert = sqlinsert + StringDecoder.Decode("gĳȼ") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox1.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȰ̼") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox2.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȶ̼") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox4.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȷ̼") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox5.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȴ̼") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox6.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȵ̼") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox7.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȺ̼") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox8.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȻ̼") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox9.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̲м") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox10.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̳м") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox11.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̰м") + FormDataLoader.ReplaceDashesWithSlash(ListTextBox12.Text)

            ' Seven flags, each checked state storing the decoded marker and each unchecked state
            ' an empty string. OptionCheckBox6 maps to fld18, ListCheckBox9 to fld19 and
            ' ListCheckBox10 to fld22; fld15 is not written here.
            If ListCheckBox1.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld16 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld16 + "] = ''"
            End If
            If OptionCheckBox2.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld17 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld17 + "] = ''"
            End If
            If OptionCheckBox4.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld20 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld20 + "] = ''"
            End If
            If OptionCheckBox5.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld21 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld21 + "] = ''"
            End If
            If OptionCheckBox6.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld18 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld18 + "] = ''"
            End If
            If ListCheckBox9.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld19 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld19 + "] = ''"
            End If
            If ListCheckBox10.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld22 + "] = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                sqlinsert = sqlinsert + ", [" + fld22 + "] = ''"
            End If
            ' The key value is dvlsidneu.Text passed through EscapeLiteral and wrapped in single
            ' quotes, compared against the column named by lvidlv.
            sqlinsert = sqlinsert + " where " + lvidlv + " = '" + EscapeLiteral(dvlsidneu.Text) + "'"

            sqlCommand1 = New SqlCommand(sqlinsert, sqlConnection1)
            sqlinsert = CStr(sqlCommand1.ExecuteNonQuery())

            sqlConnection1.Close()

            ' As in the other saves, the button disappears only when the UPDATE has run without an
            ' exception.
            dvlsspeichernbutton.Visible = False

        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' GroupCheckBox1 shows or hides GroupTextBox1 and dvrglabel1. With AutoRefresh True it also
    ''' reveals dvrgspeichernbutton and calls DrawDvrgCharts; with AutoRefresh False only visibility
    ''' changes.
    ''' </summary>
    Private Sub ToggleRgOption1(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox1.CheckedChanged
        If GroupCheckBox1.Checked = True Then
            GroupTextBox1.Visible = True
            dvrglabel1.Visible = True
        Else
            GroupTextBox1.Visible = False
            dvrglabel1.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' GroupCheckBox2 drives GroupTextBox2 and dvrglabel2; saved to fld17.
    ''' </summary>
    Private Sub ToggleRgOption2(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox2.CheckedChanged
        If GroupCheckBox2.Checked = True Then
            GroupTextBox2.Visible = True
            dvrglabel2.Visible = True
        Else
            GroupTextBox2.Visible = False
            dvrglabel2.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' GroupCheckBox3 drives GroupTextBox3 and dvrglabel3; saved to fld15.
    ''' </summary>
    Private Sub ToggleRgOption3(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox3.CheckedChanged
        If GroupCheckBox3.Checked = True Then
            GroupTextBox3.Visible = True
            dvrglabel3.Visible = True
        Else
            GroupTextBox3.Visible = False
            dvrglabel3.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' GroupCheckBox4 drives GroupTextBox4 and dvrglabel4; saved to fld20.
    ''' </summary>
    Private Sub ToggleRgOption4(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox4.CheckedChanged
        If GroupCheckBox4.Checked = True Then
            GroupTextBox4.Visible = True
            dvrglabel4.Visible = True
        Else
            GroupTextBox4.Visible = False
            dvrglabel4.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' GroupCheckBox5 drives GroupTextBox5 and dvrglabel5; saved to fld21.
    ''' </summary>
    Private Sub ToggleRgOption5(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox5.CheckedChanged
        If GroupCheckBox5.Checked = True Then
            GroupTextBox5.Visible = True
            dvrglabel5.Visible = True
        Else
            GroupTextBox5.Visible = False
            dvrglabel5.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' GroupCheckBox6 drives GroupTextBox6 and dvrglabel6; saved to fld18.
    ''' </summary>
    Private Sub ToggleRgOption6(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox6.CheckedChanged
        If GroupCheckBox6.Checked = True Then
            GroupTextBox6.Visible = True
            dvrglabel6.Visible = True
        Else
            GroupTextBox6.Visible = False
            dvrglabel6.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' GroupCheckBox9 drives GroupTextBox9 and dvrglabel9; saved to fld19.
    ''' </summary>
    Private Sub ToggleRgOption9(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox9.CheckedChanged
        If GroupCheckBox9.Checked = True Then
            GroupTextBox9.Visible = True
            dvrglabel9.Visible = True
        Else
            GroupTextBox9.Visible = False
            dvrglabel9.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' GroupCheckBox10 drives GroupTextBox10 and dvrglabel10; saved to fld22.
    ''' </summary>
    Private Sub ToggleRgOption10(sender As System.Object, e As System.EventArgs) Handles GroupCheckBox10.CheckedChanged
        If GroupCheckBox10.Checked = True Then
            GroupTextBox10.Visible = True
            dvrglabel10.Visible = True
        Else
            GroupTextBox10.Visible = False
            dvrglabel10.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            Call FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' Typing in GroupTextBox1 reveals dvrgspeichernbutton while AutoRefresh is True; charts are
    ''' redrawn only on Leave. Unlike the ListTextBox handlers, each handler number here matches its
    ''' box.
    ''' </summary>
    Private Sub ShowRgSaveButton1(sender As System.Object, e As System.EventArgs) Handles GroupTextBox1.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox2.
    ''' </summary>
    Private Sub ShowRgSaveButton2(sender As System.Object, e As System.EventArgs) Handles GroupTextBox2.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox3.
    ''' </summary>
    Private Sub ShowRgSaveButton3(sender As System.Object, e As System.EventArgs) Handles GroupTextBox3.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox4.
    ''' </summary>
    Private Sub ShowRgSaveButton4(sender As System.Object, e As System.EventArgs) Handles GroupTextBox4.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox5.
    ''' </summary>
    Private Sub ShowRgSaveButton5(sender As System.Object, e As System.EventArgs) Handles GroupTextBox5.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox6.
    ''' </summary>
    Private Sub ShowRgSaveButton6(sender As System.Object, e As System.EventArgs) Handles GroupTextBox6.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox7.
    ''' </summary>
    Private Sub ShowRgSaveButton7(sender As System.Object, e As System.EventArgs) Handles GroupTextBox7.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox8.
    ''' </summary>
    Private Sub ShowRgSaveButton8(sender As System.Object, e As System.EventArgs) Handles GroupTextBox8.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox9.
    ''' </summary>
    Private Sub ShowRgSaveButton9(sender As System.Object, e As System.EventArgs) Handles GroupTextBox9.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox10.
    ''' </summary>
    Private Sub ShowRgSaveButton10(sender As System.Object, e As System.EventArgs) Handles GroupTextBox10.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox11.
    ''' </summary>
    Private Sub ShowRgSaveButton11(sender As System.Object, e As System.EventArgs) Handles GroupTextBox11.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same for GroupTextBox12; RangeTextBox13 has no TextChanged handler among these.
    ''' </summary>
    Private Sub ShowRgSaveButton12(sender As System.Object, e As System.EventArgs) Handles GroupTextBox12.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving GroupTextBox1 rewrites it with FormatFixedLengthCode(text, 5, 2) and calls
    ''' DrawDvrgCharts. If formatting changes the text, the assignment also raises TextChanged,
    ''' which reveals the save button under AutoRefresh.
    ''' </summary>
    Private Sub FormatRgTextBox1(sender As System.Object, e As System.EventArgs) Handles GroupTextBox1.Leave

        GroupTextBox1.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox1.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox2.
    ''' </summary>
    Private Sub FormatRgTextBox2(sender As System.Object, e As System.EventArgs) Handles GroupTextBox2.Leave

        GroupTextBox2.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox2.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox3.
    ''' </summary>
    Private Sub FormatRgTextBox3(sender As System.Object, e As System.EventArgs) Handles GroupTextBox3.Leave

        GroupTextBox3.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox3.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox4.
    ''' </summary>
    Private Sub FormatRgTextBox4(sender As System.Object, e As System.EventArgs) Handles GroupTextBox4.Leave

        GroupTextBox4.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox4.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox5.
    ''' </summary>
    Private Sub FormatRgTextBox5(sender As System.Object, e As System.EventArgs) Handles GroupTextBox5.Leave

        GroupTextBox5.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox5.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox6.
    ''' </summary>
    Private Sub FormatRgTextBox6(sender As System.Object, e As System.EventArgs) Handles GroupTextBox6.Leave

        GroupTextBox6.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox6.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox7.
    ''' </summary>
    Private Sub FormatRgTextBox7(sender As System.Object, e As System.EventArgs) Handles GroupTextBox7.Leave

        GroupTextBox7.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox7.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox8.
    ''' </summary>
    Private Sub FormatRgTextBox8(sender As System.Object, e As System.EventArgs) Handles GroupTextBox8.Leave

        GroupTextBox8.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox8.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox9.
    ''' </summary>
    Private Sub FormatRgTextBox9(sender As System.Object, e As System.EventArgs) Handles GroupTextBox9.Leave

        GroupTextBox9.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox9.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox10.
    ''' </summary>
    Private Sub FormatRgTextBox10(sender As System.Object, e As System.EventArgs) Handles GroupTextBox10.Leave

        GroupTextBox10.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox10.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox11.
    ''' </summary>
    Private Sub FormatRgTextBox11(sender As System.Object, e As System.EventArgs) Handles GroupTextBox11.Leave

        GroupTextBox11.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox11.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Same for GroupTextBox12.
    ''' </summary>
    Private Sub FormatRgTextBox12(sender As System.Object, e As System.EventArgs) Handles GroupTextBox12.Leave

        GroupTextBox12.Text = FormDataLoader.FormatFixedLengthCode(GroupTextBox12.Text, 5, 2)
        Call FormDataLoader.DrawDvrgCharts()

    End Sub

    ''' <summary>
    ''' Writes GroupTextBox1 to 12, RangeTextBox13 and nine checkbox flags into
    ''' Rechnungsgestaltung_gast as one UPDATE, following the same connect, build, execute and
    ''' hide-button sequence as the other two saves.
    ''' </summary>
    Private Sub SaveRgSettings(sender As System.Object, e As System.EventArgs) Handles dvrgspeichernbutton.Click

        Call FormDataLoader.ResetSearchBox()

        Dim sqlConnection1 As SqlConnection
        Dim sqlConnectionSb As SqlConnectionStringBuilder
        Dim sqlCommand1 As SqlCommand

        Dim sqlinsert As String

        Try
            sqlConnection1 = New SqlConnection
            sqlConnectionSb = New SqlConnectionStringBuilder
            sqlinsert = ""

            sqlConnectionSb.DataSource = ServerName
            sqlConnectionSb.InitialCatalog = DatabaseName
            sqlConnectionSb.IntegratedSecurity = False
            sqlConnectionSb.UserID = UserName
            sqlConnectionSb.Password = Password

            sqlConnection1.ConnectionString = sqlConnectionSb.ConnectionString


            sqlConnection1.Open()

            sqlinsert = "UPDATE Rechnungsgestaltung_gast SET "
            ' Thirteen values. The first twelve use the same decoded fragments as the equally
            ' numbered boxes in SaveAbSettings, and RangeTextBox13 gets a further fragment of its
            ' own.
            sqlinsert = sqlinsert + StringDecoder.Decode("gĳȼ") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox1.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȰ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox2.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȱ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox3.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȶ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox4.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȷ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox5.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȴ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox6.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȵ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox7.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȺ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox8.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode("(ŧȻ̼") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox9.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̲м") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox10.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̳м") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox11.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̰м") + FormDataLoader.ReplaceDashesWithSlash(GroupTextBox12.Text)
            sqlinsert = sqlinsert + StringDecoder.Decode(")ŠȲ̱м") + FormDataLoader.ReplaceDashesWithSlash(RangeTextBox13.Text)

            ' Checked boxes here store the literal 'ja' rather than the decoded marker used by the
            ' other saves; unchecked boxes still store an empty string.
            If GroupCheckBox1.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld16 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld16 + "] = ''"
            End If
            If GroupCheckBox2.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld17 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld17 + "] = ''"
            End If
            If GroupCheckBox3.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld15 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld15 + "] = ''"
            End If
            If GroupCheckBox4.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld20 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld20 + "] = ''"
            End If
            If GroupCheckBox5.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld21 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld21 + "] = ''"
            End If
            If GroupCheckBox6.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld18 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld18 + "] = ''"
            End If
            If GroupCheckBox9.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld19 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld19 + "] = ''"
            End If
            If GroupCheckBox10.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld22 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld22 + "] = ''"
            End If
            ' RangeCheckBox13 adds a ninth flag, fld23, which neither of the other saves writes.
            If RangeCheckBox13.Checked = True Then
                sqlinsert = sqlinsert + ", [" + fld23 + "] = 'ja'"
            Else
                sqlinsert = sqlinsert + ", [" + fld23 + "] = ''"
            End If
            ' Only rows whose column named by sein holds 'X' are updated.
            sqlinsert = sqlinsert + " where " + sein + " = 'X'"

            sqlCommand1 = New SqlCommand(sqlinsert, sqlConnection1)
            sqlinsert = CStr(sqlCommand1.ExecuteNonQuery())

            sqlConnection1.Close()

            ' Hidden only after a successful ExecuteNonQuery; on an exception the button stays
            ' visible.
            dvrgspeichernbutton.Visible = False

        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
