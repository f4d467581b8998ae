Partial Module FormDataLoader

    ''' <summary>
    ''' Draws two 113×160 preview images from the GroupA/Field text boxes and check boxes: each
    ''' ticked box adds a green rectangle at the vertical offset typed in its text box, and each
    ''' image always gets one main block. All offsets and sizes are scaled by 160/296, so an offset
    ''' of 296 reaches the bottom edge. Text that CDec cannot parse throws out of this method, which
    ''' has no Try.
    ''' </summary>
    Public Sub RenderSheetA()
        Dim dvab_x As Long
        Dim dvab_y As Long
        Dim dvab_endwidth As Decimal

        dvab_y = 160
        dvab_x = 296
        ' Long / Long is floating division, giving about 0.54054 stored as Decimal; e.g. x 26
        ' becomes CInt(14.05) = 14 and width 165 becomes 89, so the main block spans pixels 14 to
        ' 103 of the 113-pixel width.
        dvab_endwidth = dvab_y / dvab_x

        ' Both bitmaps are created anew on every call, so no earlier drawing carries over.
        Dim dvab_bitmap1 As New Bitmap(113, 160)
        Dim dvab_bitmap2 As New Bitmap(113, 160)
        Dim graphics1 As Graphics = Graphics.FromImage(dvab_bitmap1)
        Dim graphics2 As Graphics = Graphics.FromImage(dvab_bitmap2)

        Dim blackBrush As SolidBrush = New SolidBrush(Drawing.Color.Green)

        ' Box 1 at x 14 measures 60×20 units, i.e. 32×11 pixels; box 2 is 40×5, i.e. 22×3; box 3
        ' is 165×10, i.e. 89×5, matching the width of the main block.
        If My.Forms.ContractForm.GroupACheckBox1.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.GroupATextBox1.Text) * dvab_endwidth), CInt(60 * dvab_endwidth), CInt(20 * dvab_endwidth))
        If My.Forms.ContractForm.GroupACheckBox2.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.GroupATextBox2.Text) * dvab_endwidth), CInt(40 * dvab_endwidth), CInt(5 * dvab_endwidth))
        If My.Forms.ContractForm.GroupACheckBox3.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.GroupATextBox3.Text) * dvab_endwidth), CInt(165 * dvab_endwidth), CInt(10 * dvab_endwidth))

        ' These strips start at 134 units (72 px) and measure 57×2 units, i.e. 31×1 pixels after
        ' rounding.
        If My.Forms.ContractForm.GroupACheckBox4.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.GroupATextBox4.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum
        If My.Forms.ContractForm.GroupACheckBox5.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.GroupATextBox5.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum
        If My.Forms.ContractForm.GroupACheckBox6.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.GroupATextBox6.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum

        ' The main block is unconditional: it starts at GroupATextBox7's offset and stops
        ' GroupATextBox8 units before 296. Example: 50 and 20 give top CInt(27.03) = 27 and height
        ' (296 − 50 − 20) × 0.54054 ≈ 122.2, so 122, ending at pixel 149.
        graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.GroupATextBox7.Text) * dvab_endwidth), CInt(165 * dvab_endwidth), CInt((((dvab_x) - CDec(My.Forms.ContractForm.GroupATextBox7.Text)) - CDec(My.Forms.ContractForm.GroupATextBox8.Text)) * dvab_endwidth))

        ' The second image gets only two optional strips plus its own main block, bounded by
        ' FieldTextBox11 and FieldTextBox12 in the same way.
        If My.Forms.ContractForm.FlagCheckBox9.Checked = True Then graphics2.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.FieldTextBox9.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum
        If My.Forms.ContractForm.FlagCheckBox10.Checked = True Then graphics2.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.FieldTextBox10.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum

        graphics2.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.ContractForm.FieldTextBox11.Text) * dvab_endwidth), CInt(165 * dvab_endwidth), CInt((((dvab_x) - CDec(My.Forms.ContractForm.FieldTextBox11.Text)) - CDec(My.Forms.ContractForm.FieldTextBox12.Text)) * dvab_endwidth))


        ' The new bitmaps replace the previous images, and Refresh repaints both boxes at once.
        My.Forms.ContractForm.dvabs1pb.Image = dvab_bitmap1
        My.Forms.ContractForm.dvabs2pb.Image = dvab_bitmap2

        My.Forms.ContractForm.dvabs1pb.Refresh()
        My.Forms.ContractForm.dvabs2pb.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the GroupA/Field text boxes and check boxes from the kuerzel table, then redraws the
    ''' preview. Each row overwrites the same controls, so the last row read wins; with no rows the
    ''' controls keep their previous contents. Column names and the value that ticks a box come from
    ''' StringDecoder.Decode.
    ''' </summary>
    Public Sub LoadSheetA()

        Try
            Dim dvab_connection As New Data.SqlClient.SqlConnection()

            Dim dvRingB As New Data.SqlClient.SqlConnectionStringBuilder()

            dvRingB.DataSource = My.Forms.ContractForm.ServerName
            dvRingB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            dvRingB.IntegratedSecurity = False
            dvRingB.UserID = My.Forms.ContractForm.UserName
            dvRingB.Password = My.Forms.ContractForm.Password

            dvab_connection.ConnectionString = dvRingB.ConnectionString
            dvab_connection.Open()
            Dim sqlcmd As New Data.SqlClient.SqlCommand("SELECT * FROM kuerzel", dvab_connection)

            Dim sqlrd As Data.SqlClient.SqlDataReader

            sqlrd = sqlcmd.ExecuteReader

            While (sqlrd.Read())
                My.Forms.ContractForm.GroupATextBox1.Text = sqlrd(StringDecoder.Decode("fİ")).ToString
                My.Forms.ContractForm.GroupATextBox2.Text = sqlrd(StringDecoder.Decode("fĳ")).ToString
                My.Forms.ContractForm.GroupATextBox3.Text = sqlrd(StringDecoder.Decode("fĲ")).ToString
                My.Forms.ContractForm.GroupATextBox4.Text = sqlrd(StringDecoder.Decode("fĵ")).ToString
                My.Forms.ContractForm.GroupATextBox5.Text = sqlrd(StringDecoder.Decode("fĴ")).ToString
                My.Forms.ContractForm.GroupATextBox6.Text = sqlrd(StringDecoder.Decode("fķ")).ToString
                My.Forms.ContractForm.GroupATextBox7.Text = sqlrd(StringDecoder.Decode("fĶ")).ToString
                My.Forms.ContractForm.GroupATextBox8.Text = sqlrd(StringDecoder.Decode("fĹ")).ToString
                My.Forms.ContractForm.FieldTextBox9.Text = sqlrd(StringDecoder.Decode("fĸ")).ToString
                My.Forms.ContractForm.FieldTextBox10.Text = sqlrd(StringDecoder.Decode("gĳȱ")).ToString
                My.Forms.ContractForm.FieldTextBox11.Text = sqlrd(StringDecoder.Decode("gĳȰ")).ToString
                My.Forms.ContractForm.FieldTextBox12.Text = sqlrd(StringDecoder.Decode("gĳȳ")).ToString

                ' A box is ticked only when its column equals the single decoded comparison value;
                ' any other content unticks it. The eight flag columns feed GroupACheckBox1 to 6
                ' and then FlagCheckBox9 and 10, in that order.
                If sqlrd(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.GroupACheckBox1.Checked = True Else My.Forms.ContractForm.GroupACheckBox1.Checked = False
                If sqlrd(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.GroupACheckBox2.Checked = True Else My.Forms.ContractForm.GroupACheckBox2.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.GroupACheckBox3.Checked = True Else My.Forms.ContractForm.GroupACheckBox3.Checked = False
                If sqlrd(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.GroupACheckBox4.Checked = True Else My.Forms.ContractForm.GroupACheckBox4.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.GroupACheckBox5.Checked = True Else My.Forms.ContractForm.GroupACheckBox5.Checked = False
                If sqlrd(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.GroupACheckBox6.Checked = True Else My.Forms.ContractForm.GroupACheckBox6.Checked = False
                If sqlrd(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.FlagCheckBox9.Checked = True Else My.Forms.ContractForm.FlagCheckBox9.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.FlagCheckBox10.Checked = True Else My.Forms.ContractForm.FlagCheckBox10.Checked = False
            End While
            sqlrd.Close()
            dvab_connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        ' RenderSheetA runs outside the Try, so it draws even when loading failed, using whatever
        ' the controls hold, and a parse error there is not caught here.
        RenderSheetA()

        ' The save button is hidden once the stored values have been drawn.
        My.Forms.ContractForm.dvabspeichernbutton.Visible = False
    End Sub
    ''' <summary>
    ''' Same drawing as RenderSheetA for the List/Option controls into the Snapshot picture boxes,
    ''' with the same 160/296 scale and layout numbers but no third optional rectangle, so the first
    ''' image holds at most five optional shapes plus the main block.
    ''' </summary>
    Public Sub RenderSheetB()
        Dim dvlsendwidth As Decimal
        Dim dvlsmessy As Long
        Dim dvlsmessx As Long

        dvlsmessy = 160
        dvlsmessx = 296
        dvlsendwidth = dvlsmessy / dvlsmessx

        Dim dvls_bitmap1 As New Bitmap(113, 160)
        Dim dvls_bitmap2 As New Bitmap(113, 160)
        Dim graphicsdvls1 As Graphics = Graphics.FromImage(dvls_bitmap1)
        Dim graphicsdvls2 As Graphics = Graphics.FromImage(dvls_bitmap2)

        Dim blackBrush As SolidBrush = New SolidBrush(Drawing.Color.Green)

        If My.Forms.ContractForm.ListCheckBox1.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox1.Text) * dvlsendwidth), CInt(60 * dvlsendwidth), CInt(20 * dvlsendwidth))
        If My.Forms.ContractForm.OptionCheckBox2.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox2.Text) * dvlsendwidth), CInt(40 * dvlsendwidth), CInt(5 * dvlsendwidth))

        If My.Forms.ContractForm.OptionCheckBox4.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox4.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum
        If My.Forms.ContractForm.OptionCheckBox5.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox5.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum
        If My.Forms.ContractForm.OptionCheckBox6.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox6.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum

        ' ListTextBox7 and ListTextBox8 bound the main block just as GroupATextBox7 and 8 do; e.g.
        ' 50 and 20 give pixels 27 to 149.
        graphicsdvls1.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox7.Text) * dvlsendwidth), CInt(165 * dvlsendwidth), CInt((((dvlsmessx) - CDec(My.Forms.ContractForm.ListTextBox7.Text)) - CDec(My.Forms.ContractForm.ListTextBox8.Text)) * dvlsendwidth))

        If My.Forms.ContractForm.ListCheckBox9.Checked = True Then graphicsdvls2.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox9.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum
        If My.Forms.ContractForm.ListCheckBox10.Checked = True Then graphicsdvls2.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox10.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum

        graphicsdvls2.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.ContractForm.ListTextBox11.Text) * dvlsendwidth), CInt(165 * dvlsendwidth), CInt((((dvlsmessx) - CDec(My.Forms.ContractForm.ListTextBox11.Text)) - CDec(My.Forms.ContractForm.ListTextBox12.Text)) * dvlsendwidth))

        My.Forms.ContractForm.SnapshotPictureBox1.Image = dvls_bitmap1
        My.Forms.ContractForm.SnapshotPictureBox2.Image = dvls_bitmap2

        My.Forms.ContractForm.SnapshotPictureBox1.Refresh()
        My.Forms.ContractForm.SnapshotPictureBox2.Refresh()
    End Sub
    ''' <summary>
    ''' Loads the List/Option controls from the firma table with the same column keys and comparison
    ''' value as LoadSheetA, but reads no third text box or check box. As there, the last row wins
    ''' and drawing happens outside the Try.
    ''' </summary>
    Public Sub LoadSheetB()
        Try
            Dim dvls_connection1 As New Data.SqlClient.SqlConnection()

            Dim dvRingB As New Data.SqlClient.SqlConnectionStringBuilder()

            dvRingB.DataSource = My.Forms.ContractForm.ServerName
            dvRingB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            dvRingB.IntegratedSecurity = False
            dvRingB.UserID = My.Forms.ContractForm.UserName
            dvRingB.Password = My.Forms.ContractForm.Password

            dvls_connection1.ConnectionString = dvRingB.ConnectionString
            dvls_connection1.Open()
            Dim sqlcmd As New Data.SqlClient.SqlCommand("SELECT * FROM firma", dvls_connection1)

            Dim sqlrd As Data.SqlClient.SqlDataReader

            sqlrd = sqlcmd.ExecuteReader

            While (sqlrd.Read())
                My.Forms.ContractForm.ListTextBox1.Text = sqlrd(StringDecoder.Decode("fİ")).ToString
                My.Forms.ContractForm.ListTextBox2.Text = sqlrd(StringDecoder.Decode("fĳ")).ToString
                My.Forms.ContractForm.ListTextBox4.Text = sqlrd(StringDecoder.Decode("fĵ")).ToString
                My.Forms.ContractForm.ListTextBox5.Text = sqlrd(StringDecoder.Decode("fĴ")).ToString
                My.Forms.ContractForm.ListTextBox6.Text = sqlrd(StringDecoder.Decode("fķ")).ToString
                My.Forms.ContractForm.ListTextBox7.Text = sqlrd(StringDecoder.Decode("fĶ")).ToString
                My.Forms.ContractForm.ListTextBox8.Text = sqlrd(StringDecoder.Decode("fĹ")).ToString
                My.Forms.ContractForm.ListTextBox9.Text = sqlrd(StringDecoder.Decode("fĸ")).ToString
                My.Forms.ContractForm.ListTextBox10.Text = sqlrd(StringDecoder.Decode("gĳȱ")).ToString
                My.Forms.ContractForm.ListTextBox11.Text = sqlrd(StringDecoder.Decode("gĳȰ")).ToString
                My.Forms.ContractForm.ListTextBox12.Text = sqlrd(StringDecoder.Decode("gĳȳ")).ToString

                ' Same tick rule as LoadSheetA: only an exact match with the decoded value ticks
                ' the box.
                If sqlrd(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.ListCheckBox1.Checked = True Else My.Forms.ContractForm.ListCheckBox1.Checked = False
                If sqlrd(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.OptionCheckBox2.Checked = True Else My.Forms.ContractForm.OptionCheckBox2.Checked = False
                If sqlrd(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.OptionCheckBox4.Checked = True Else My.Forms.ContractForm.OptionCheckBox4.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.OptionCheckBox5.Checked = True Else My.Forms.ContractForm.OptionCheckBox5.Checked = False
                If sqlrd(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.OptionCheckBox6.Checked = True Else My.Forms.ContractForm.OptionCheckBox6.Checked = False
                If sqlrd(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.ListCheckBox9.Checked = True Else My.Forms.ContractForm.ListCheckBox9.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.ContractForm.ListCheckBox10.Checked = True Else My.Forms.ContractForm.ListCheckBox10.Checked = False
            End While
            sqlrd.Close()
            dvls_connection1.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        RenderSheetB()

        ' As in LoadSheetA, the save button is hidden after the values are drawn.
        My.Forms.ContractForm.dvlsspeichernbutton.Visible = False
    End Sub

End Module
