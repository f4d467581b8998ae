Partial Module FormDataLoader

    Public Sub RenderSheetA()
        Dim dvab_x As Long
        Dim dvab_y As Long
        Dim dvab_endwidth As Decimal

        dvab_y = 160
        dvab_x = 296
        dvab_endwidth = dvab_y / dvab_x

        Dim dvab_bitmap1 As New Bitmap(113, 160)
        Dim dvab_bitmap2 As New Bitmap(113, 160)
        Dim graphics1 As Graphics = Graphics.FromImage(dvab_bitmap1)
        Dim graphics2 As Graphics = Graphics.FromImage(dvab_bitmap2)

        Dim blackBrush As SolidBrush = New SolidBrush(Drawing.Color.Green)

        If My.Forms.zeefaktur.dvabcb1.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb1.Text) * dvab_endwidth), CInt(60 * dvab_endwidth), CInt(20 * dvab_endwidth))
        If My.Forms.zeefaktur.dvabcb2.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb2.Text) * dvab_endwidth), CInt(40 * dvab_endwidth), CInt(5 * dvab_endwidth))
        If My.Forms.zeefaktur.dvabcb3.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb3.Text) * dvab_endwidth), CInt(165 * dvab_endwidth), CInt(10 * dvab_endwidth))

        If My.Forms.zeefaktur.dvabcb4.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb4.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum
        If My.Forms.zeefaktur.dvabcb5.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb5.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum
        If My.Forms.zeefaktur.dvabcb6.Checked = True Then graphics1.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb6.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum

        graphics1.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb7.Text) * dvab_endwidth), CInt(165 * dvab_endwidth), CInt((((dvab_x) - CDec(My.Forms.zeefaktur.dvabtb7.Text)) - CDec(My.Forms.zeefaktur.dvabtb8.Text)) * dvab_endwidth))

        If My.Forms.zeefaktur.dvabcb9.Checked = True Then graphics2.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb9.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum
        If My.Forms.zeefaktur.dvabcb10.Checked = True Then graphics2.FillRectangle(blackBrush, CInt(134 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb10.Text) * dvab_endwidth), CInt(57 * dvab_endwidth), CInt(2 * dvab_endwidth))  'saum

        graphics2.FillRectangle(blackBrush, CInt(26 * dvab_endwidth), CInt(CDec(My.Forms.zeefaktur.dvabtb11.Text) * dvab_endwidth), CInt(165 * dvab_endwidth), CInt((((dvab_x) - CDec(My.Forms.zeefaktur.dvabtb11.Text)) - CDec(My.Forms.zeefaktur.dvabtb12.Text)) * dvab_endwidth))


        My.Forms.zeefaktur.dvabs1pb.Image = dvab_bitmap1
        My.Forms.zeefaktur.dvabs2pb.Image = dvab_bitmap2

        My.Forms.zeefaktur.dvabs1pb.Refresh()
        My.Forms.zeefaktur.dvabs2pb.Refresh()
    End Sub

    Public Sub LoadSheetA()

        Try
            Dim dvab_connection As New Data.SqlClient.SqlConnection()

            Dim dvRingB As New Data.SqlClient.SqlConnectionStringBuilder()

            dvRingB.DataSource = My.Forms.zeefaktur.DatabaseServer
            dvRingB.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            dvRingB.IntegratedSecurity = False
            dvRingB.UserID = My.Forms.zeefaktur.DatabaseUser
            dvRingB.Password = My.Forms.zeefaktur.DatabasePassword

            dvab_connection.ConnectionString = dvRingB.ConnectionString
            dvab_connection.Open()
            Dim sqlcmd As New Data.SqlClient.SqlCommand(StringDecoder.Decode(""), dvab_connection)

            Dim sqlrd As Data.SqlClient.SqlDataReader

            sqlrd = sqlcmd.ExecuteReader

            While (sqlrd.Read())
                My.Forms.zeefaktur.dvabtb1.Text = sqlrd(StringDecoder.Decode("fİ")).ToString
                My.Forms.zeefaktur.dvabtb2.Text = sqlrd(StringDecoder.Decode("fĳ")).ToString
                My.Forms.zeefaktur.dvabtb3.Text = sqlrd(StringDecoder.Decode("fĲ")).ToString
                My.Forms.zeefaktur.dvabtb4.Text = sqlrd(StringDecoder.Decode("fĵ")).ToString
                My.Forms.zeefaktur.dvabtb5.Text = sqlrd(StringDecoder.Decode("fĴ")).ToString
                My.Forms.zeefaktur.dvabtb6.Text = sqlrd(StringDecoder.Decode("fķ")).ToString
                My.Forms.zeefaktur.dvabtb7.Text = sqlrd(StringDecoder.Decode("fĶ")).ToString
                My.Forms.zeefaktur.dvabtb8.Text = sqlrd(StringDecoder.Decode("fĹ")).ToString
                My.Forms.zeefaktur.dvabtb9.Text = sqlrd(StringDecoder.Decode("fĸ")).ToString
                My.Forms.zeefaktur.dvabtb10.Text = sqlrd(StringDecoder.Decode("gĳȱ")).ToString
                My.Forms.zeefaktur.dvabtb11.Text = sqlrd(StringDecoder.Decode("gĳȰ")).ToString
                My.Forms.zeefaktur.dvabtb12.Text = sqlrd(StringDecoder.Decode("gĳȳ")).ToString

                If sqlrd(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb1.Checked = True Else My.Forms.zeefaktur.dvabcb1.Checked = False
                If sqlrd(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb2.Checked = True Else My.Forms.zeefaktur.dvabcb2.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb3.Checked = True Else My.Forms.zeefaktur.dvabcb3.Checked = False
                If sqlrd(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb4.Checked = True Else My.Forms.zeefaktur.dvabcb4.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb5.Checked = True Else My.Forms.zeefaktur.dvabcb5.Checked = False
                If sqlrd(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb6.Checked = True Else My.Forms.zeefaktur.dvabcb6.Checked = False
                If sqlrd(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb9.Checked = True Else My.Forms.zeefaktur.dvabcb9.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvabcb10.Checked = True Else My.Forms.zeefaktur.dvabcb10.Checked = False
            End While
            sqlrd.Close()
            dvab_connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        RenderSheetA()

        My.Forms.zeefaktur.dvabspeichernbutton.Visible = False
    End Sub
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

        If My.Forms.zeefaktur.dvlscb1.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb1.Text) * dvlsendwidth), CInt(60 * dvlsendwidth), CInt(20 * dvlsendwidth))
        If My.Forms.zeefaktur.dvlscb2.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb2.Text) * dvlsendwidth), CInt(40 * dvlsendwidth), CInt(5 * dvlsendwidth))

        If My.Forms.zeefaktur.dvlscb4.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb4.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum
        If My.Forms.zeefaktur.dvlscb5.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb5.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum
        If My.Forms.zeefaktur.dvlscb6.Checked = True Then graphicsdvls1.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb6.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum

        graphicsdvls1.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb7.Text) * dvlsendwidth), CInt(165 * dvlsendwidth), CInt((((dvlsmessx) - CDec(My.Forms.zeefaktur.dvlstb7.Text)) - CDec(My.Forms.zeefaktur.dvlstb8.Text)) * dvlsendwidth))

        If My.Forms.zeefaktur.dvlscb9.Checked = True Then graphicsdvls2.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb9.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum
        If My.Forms.zeefaktur.dvlscb10.Checked = True Then graphicsdvls2.FillRectangle(blackBrush, CInt(134 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb10.Text) * dvlsendwidth), CInt(57 * dvlsendwidth), CInt(2 * dvlsendwidth))  'saum

        graphicsdvls2.FillRectangle(blackBrush, CInt(26 * dvlsendwidth), CInt(CDec(My.Forms.zeefaktur.dvlstb11.Text) * dvlsendwidth), CInt(165 * dvlsendwidth), CInt((((dvlsmessx) - CDec(My.Forms.zeefaktur.dvlstb11.Text)) - CDec(My.Forms.zeefaktur.dvlstb12.Text)) * dvlsendwidth))

        My.Forms.zeefaktur.dvlss1pb.Image = dvls_bitmap1
        My.Forms.zeefaktur.dvlss2pb.Image = dvls_bitmap2

        My.Forms.zeefaktur.dvlss1pb.Refresh()
        My.Forms.zeefaktur.dvlss2pb.Refresh()
    End Sub
    Public Sub LoadSheetB()
        Try
            Dim dvls_connection1 As New Data.SqlClient.SqlConnection()

            Dim dvRingB As New Data.SqlClient.SqlConnectionStringBuilder()

            dvRingB.DataSource = My.Forms.zeefaktur.DatabaseServer
            dvRingB.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            dvRingB.IntegratedSecurity = False
            dvRingB.UserID = My.Forms.zeefaktur.DatabaseUser
            dvRingB.Password = My.Forms.zeefaktur.DatabasePassword

            dvls_connection1.ConnectionString = dvRingB.ConnectionString
            dvls_connection1.Open()
            Dim sqlcmd As New Data.SqlClient.SqlCommand(StringDecoder.Decode(""), dvls_connection1)

            Dim sqlrd As Data.SqlClient.SqlDataReader

            sqlrd = sqlcmd.ExecuteReader

            While (sqlrd.Read())
                My.Forms.zeefaktur.dvlstb1.Text = sqlrd(StringDecoder.Decode("fİ")).ToString
                My.Forms.zeefaktur.dvlstb2.Text = sqlrd(StringDecoder.Decode("fĳ")).ToString
                My.Forms.zeefaktur.dvlstb4.Text = sqlrd(StringDecoder.Decode("fĵ")).ToString
                My.Forms.zeefaktur.dvlstb5.Text = sqlrd(StringDecoder.Decode("fĴ")).ToString
                My.Forms.zeefaktur.dvlstb6.Text = sqlrd(StringDecoder.Decode("fķ")).ToString
                My.Forms.zeefaktur.dvlstb7.Text = sqlrd(StringDecoder.Decode("fĶ")).ToString
                My.Forms.zeefaktur.dvlstb8.Text = sqlrd(StringDecoder.Decode("fĹ")).ToString
                My.Forms.zeefaktur.dvlstb9.Text = sqlrd(StringDecoder.Decode("fĸ")).ToString
                My.Forms.zeefaktur.dvlstb10.Text = sqlrd(StringDecoder.Decode("gĳȱ")).ToString
                My.Forms.zeefaktur.dvlstb11.Text = sqlrd(StringDecoder.Decode("gĳȰ")).ToString
                My.Forms.zeefaktur.dvlstb12.Text = sqlrd(StringDecoder.Decode("gĳȳ")).ToString

                If sqlrd(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvlscb1.Checked = True Else My.Forms.zeefaktur.dvlscb1.Checked = False
                If sqlrd(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvlscb2.Checked = True Else My.Forms.zeefaktur.dvlscb2.Checked = False
                If sqlrd(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvlscb4.Checked = True Else My.Forms.zeefaktur.dvlscb4.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvlscb5.Checked = True Else My.Forms.zeefaktur.dvlscb5.Checked = False
                If sqlrd(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvlscb6.Checked = True Else My.Forms.zeefaktur.dvlscb6.Checked = False
                If sqlrd(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvlscb9.Checked = True Else My.Forms.zeefaktur.dvlscb9.Checked = False
                If sqlrd(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then My.Forms.zeefaktur.dvlscb10.Checked = True Else My.Forms.zeefaktur.dvlscb10.Checked = False
            End While
            sqlrd.Close()
            dvls_connection1.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        RenderSheetB()

        My.Forms.zeefaktur.dvlsspeichernbutton.Visible = False
    End Sub

End Module
