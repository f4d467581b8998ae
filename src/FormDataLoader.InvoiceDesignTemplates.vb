Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports System.Data.SqlClient
Partial Module FormDataLoader
#Region "Laden"
    ''' <summary>
    ''' Draws a scaled preview of two page layouts into new 113×160 bitmaps and gives them to
    ''' GroupPictureBox1 and GroupPictureBox2. Each checked group check box adds one green
    ''' rectangle, with its top edge taken from the matching text box. The block from boxes 7/8 and
    ''' the block from boxes 11/12 have no check box and are always drawn. Non-numeric text in any
    ''' box that is read makes CDec throw, and with no handler here the exception reaches the
    ''' caller.
    ''' </summary>
    Public Sub DrawDvrgCharts()
        ' PapierDarstellung!

        Dim X As Long = 160 ' Original (zB.) Papierformat in mm
        Dim Y As Long = 296
        ' 160 / 296 ≈ 0.5405 scales every millimetre value to pixels. The page height of 296 mm
        ' maps to exactly 160 px, the bitmap height, so the bottom of the page is the bottom of
        ' the image.
        Dim UmrechnungPapier As Decimal = X / Y
        ' New bitmaps are made on every call, so each redraw starts from an empty image instead of
        ' painting over the last one.
        Dim myBitmap1 As New Bitmap(113, 160)
        Dim myBitmap2 As New Bitmap(113, 160)
        Dim g1 As Graphics = Graphics.FromImage(myBitmap1)
        Dim g2 As Graphics = Graphics.FromImage(myBitmap2)

        Dim myBrush As New SolidBrush(Color.Green)
        ' Only the vertical position comes from the form; x, width and height are fixed millimetre
        ' values. Example: a text box value of 50 gives a top of CInt(27.03) = 27 px, with x
        ' CInt(14.05) = 14, width CInt(32.43) = 32 and height CInt(10.81) = 11.
        If ContractForm.GroupCheckBox1.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox1.Text) * UmrechnungPapier), CInt(60 * UmrechnungPapier), CInt(20 * UmrechnungPapier)) ' Firma klein
        End If
        If ContractForm.GroupCheckBox2.Checked = True Then
            ' This mark is 40 mm wide, giving CInt(21.62) = 22 px, and 5 mm high, giving
            ' CInt(2.70) = 3 px.
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox2.Text) * UmrechnungPapier), CInt(40 * UmrechnungPapier), CInt(5 * UmrechnungPapier)) ' Firma Mittel
        End If
        If ContractForm.GroupCheckBox3.Checked = True Then
            ' The 165 mm width gives CInt(89.19) = 89 px, the same width as the always-drawn block
            ' below. The 10 mm height gives CInt(5.41) = 5 px.
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox3.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(10 * UmrechnungPapier)) ' Firma größer
        End If
        ' These are narrow marks in the right-hand column: x 134 mm → 72 px, width 57 mm → 31 px,
        ' and height 2 mm → CInt(1.08) = 1 px.
        If ContractForm.GroupCheckBox4.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox4.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort klein
        End If
        If ContractForm.GroupCheckBox5.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox5.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort Mittel
        End If
        If ContractForm.GroupCheckBox6.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox6.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If
        ' RangeCheckBox13 with RangeTextBox13 adds one more mark of the same size, drawn on the
        ' first bitmap.
        If ContractForm.RangeCheckBox13.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.RangeTextBox13.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If
        ' Always drawn. The top comes from box 7, and the height is what remains of the page after
        ' box 7 at the top and box 8 at the bottom. Example: 100 and 30 give a top of CInt(54.05)
        ' = 54 and a height of CInt(166 × 0.5405) = CInt(89.73) = 90, so the block ends at pixel
        ' 144.
        g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox7.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt((Y - CDec(ContractForm.GroupTextBox7.Text) - CDec(ContractForm.GroupTextBox8.Text)) * UmrechnungPapier)) ' Scheine


        ' The second bitmap has its own controls. Marks come from boxes 9 and 10 and the block
        ' from boxes 11 and 12, all computed the same way as on the first bitmap.
        If ContractForm.GroupCheckBox9.Checked = True Then
            g2.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox9.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort klein
        End If
        If ContractForm.GroupCheckBox10.Checked = True Then
            g2.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox10.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort Mittel
        End If

        g2.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.GroupTextBox11.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt((Y - CDec(ContractForm.GroupTextBox11.Text) - CDec(ContractForm.GroupTextBox12.Text)) * UmrechnungPapier)) ' Scheine

        ' Assigning the image and then calling Refresh repaints both boxes at once instead of
        ' waiting for the next paint.
        ContractForm.GroupPictureBox1.Image = myBitmap1
        ContractForm.GroupPictureBox2.Image = myBitmap2
        ContractForm.GroupPictureBox1.Refresh()
        ContractForm.GroupPictureBox2.Refresh()


    End Sub
    ''' <summary>
    ''' Loads the layout stored under Kennwort 'kopf' in Rechnungsgestaltung_gast into the group
    ''' text boxes and check boxes, then redraws both previews. Each matching row overwrites the
    ''' controls, so with several rows the last one read wins, and with no rows the controls keep
    ''' their current values.
    ''' </summary>
    Public Sub LoadDvrgFromDatabase()
        Try

            Dim SQLcon10 As New SqlClient.SqlConnection
            Dim Builder10 As New SqlClient.SqlConnectionStringBuilder
            ' The connection uses SQL Server login, built from the server, database, user and
            ' password held on ContractForm, with integrated security switched off.
            Builder10.DataSource = ContractForm.ServerName
            Builder10.InitialCatalog = ContractForm.DatabaseName
            Builder10.IntegratedSecurity = False
            Builder10.UserID = ContractForm.UserName
            Builder10.Password = ContractForm.Password
            SQLcon10.ConnectionString = Builder10.ConnectionString
            SQLcon10.Open()

            Dim command10 As SqlCommand
            Dim reader10 As SqlDataReader

            command10 = New SqlCommand("SELECT * FROM Rechnungsgestaltung_gast WHERE Kennwort='kopf'", SQLcon10)
            reader10 = command10.ExecuteReader


            While reader10.Read
                ' Column values are copied as text, and DrawDvrgCharts later converts them back
                ' with CDec.
                ContractForm.GroupTextBox1.Text = reader10("x").ToString
                ContractForm.GroupTextBox2.Text = reader10("y").ToString
                ContractForm.GroupTextBox3.Text = reader10("μ").ToString
                ContractForm.GroupTextBox4.Text = reader10("o").ToString
                ContractForm.GroupTextBox5.Text = reader10("ψ").ToString
                ContractForm.GroupTextBox6.Text = reader10("θ").ToString
                ContractForm.GroupTextBox7.Text = reader10("ξ").ToString
                ContractForm.GroupTextBox8.Text = reader10("ς").ToString
                ContractForm.GroupTextBox9.Text = reader10("ν").ToString
                ContractForm.GroupTextBox10.Text = reader10("ρ1").ToString
                ContractForm.GroupTextBox11.Text = reader10("ρ2").ToString
                ContractForm.GroupTextBox12.Text = reader10("ρ3").ToString
                ContractForm.RangeTextBox13.Text = reader10("ρ4").ToString

                ' A flag column sets its box only when it equals "ja"; any other value clears the
                ' box. The mapping skips boxes 7 and 8: ιι drives box 9, ιια drives box 10 and ιιδ
                ' drives RangeCheckBox13.
                If reader10("ι") = "ja" Then
                    ContractForm.GroupCheckBox1.Checked = True
                Else
                    ContractForm.GroupCheckBox1.Checked = False

                End If
                If reader10("ια") = "ja" Then
                    ContractForm.GroupCheckBox2.Checked = True
                Else
                    ContractForm.GroupCheckBox2.Checked = False

                End If

                If reader10("ιβ") = "ja" Then
                    ContractForm.GroupCheckBox3.Checked = True
                Else
                    ContractForm.GroupCheckBox3.Checked = False

                End If
                If reader10("ιγ") = "ja" Then
                    ContractForm.GroupCheckBox4.Checked = True
                Else
                    ContractForm.GroupCheckBox4.Checked = False

                End If
                If reader10("ιδ") = "ja" Then
                    ContractForm.GroupCheckBox5.Checked = True
                Else
                    ContractForm.GroupCheckBox5.Checked = False

                End If
                If reader10("ιε") = "ja" Then
                    ContractForm.GroupCheckBox6.Checked = True
                Else
                    ContractForm.GroupCheckBox6.Checked = False

                End If
                If reader10("ιι") = "ja" Then
                    ContractForm.GroupCheckBox9.Checked = True
                Else
                    ContractForm.GroupCheckBox9.Checked = False

                End If
                If reader10("ιια") = "ja" Then
                    ContractForm.GroupCheckBox10.Checked = True
                Else
                    ContractForm.GroupCheckBox10.Checked = False

                End If
                If reader10("ιιδ") = "ja" Then
                    ContractForm.RangeCheckBox13.Checked = True
                Else
                    ContractForm.RangeCheckBox13.Checked = False

                End If

            End While
            ' These lines run only when every step above succeeded. On an exception the error goes
            ' to ReportError and the method carries on after the Try.
            reader10.Close()
            SQLcon10.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


        ' This is outside the Try, so the previews are redrawn and the button hidden even after a
        ' failed load, and an error while drawing is not caught here.
        DrawDvrgCharts()
        ContractForm.dvrgspeichernbutton.Visible = False


    End Sub

#End Region

#Region "Karte1"
    ''' <summary>
    ''' Uses the same scaling as DrawDvrgCharts, but for the Measure controls and a single preview,
    ''' MeasureSeries1Picture. Optional marks come from boxes 1, 2 and 6. The block from box 7 is
    ''' always drawn with a fixed height of 75 mm, CInt(40.54) = 41 px, instead of a height derived
    ''' from a bottom value.
    ''' </summary>
    Public Sub DrawDvmChart()
        ' PapierDarstellung!

        Dim X As Long = 160 ' Original (zB.) Papierformat in mm
        Dim Y As Long = 296
        Dim UmrechnungPapier As Decimal = X / Y
        Dim myBitmap1 As New Bitmap(113, 160)
        Dim myBitmap2 As New Bitmap(113, 160)
        Dim g1 As Graphics = Graphics.FromImage(myBitmap1)
        Dim g2 As Graphics = Graphics.FromImage(myBitmap2)

        Dim myBrush As New SolidBrush(Color.Green)
        If ContractForm.MeasureCheckBox1.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.MeasureTextBox1.Text) * UmrechnungPapier), CInt(60 * UmrechnungPapier), CInt(20 * UmrechnungPapier)) ' Firma klein
        End If
        If ContractForm.MeasureCheckBox2.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.MeasureTextBox2.Text) * UmrechnungPapier), CInt(40 * UmrechnungPapier), CInt(5 * UmrechnungPapier)) ' Firma Mittel
        End If

        If ContractForm.MeasureCheckBox6.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.MeasureTextBox6.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If
        g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.MeasureTextBox7.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(75 * UmrechnungPapier)) ' Scheine

        ContractForm.MeasureSeries1Picture.Image = myBitmap1
        ContractForm.MeasureSeries1Picture.Refresh()

    End Sub

    ''' <summary>
    ''' Reads the 'kopf' row of Rechnungsgestaltung_mensch into the four Measure text boxes and
    ''' three check boxes. It uses the same "ja" rule and last-row-wins behaviour as
    ''' LoadDvrgFromDatabase, then redraws the preview and hides dvmspeichernbutton.
    ''' </summary>
    Public Sub LoadDvmFromDatabase()


        Try

            Dim SQLcon2 As New SqlClient.SqlConnection
            Dim Builder2 As New SqlClient.SqlConnectionStringBuilder
            Builder2.DataSource = ContractForm.ServerName
            Builder2.InitialCatalog = ContractForm.DatabaseName
            Builder2.IntegratedSecurity = False
            Builder2.UserID = ContractForm.UserName
            Builder2.Password = ContractForm.Password
            SQLcon2.ConnectionString = Builder2.ConnectionString
            SQLcon2.Open()

            Dim command2 As SqlCommand
            Dim reader2 As SqlDataReader

            command2 = New SqlCommand("SELECT * FROM Rechnungsgestaltung_mensch WHERE Kennwort='kopf'", SQLcon2)
            reader2 = command2.ExecuteReader


            While reader2.Read
                ContractForm.MeasureTextBox1.Text = reader2("x").ToString
                ContractForm.MeasureTextBox2.Text = reader2("y").ToString
                ' Box 6 reads column θ and box 7 reads column ξ, the same columns that feed boxes
                ' 6 and 7 in the other two layouts.
                ContractForm.MeasureTextBox6.Text = reader2("θ").ToString
                ContractForm.MeasureTextBox7.Text = reader2("ξ").ToString
                If reader2("ι") = "ja" Then
                    ContractForm.MeasureCheckBox1.Checked = True
                Else
                    ContractForm.MeasureCheckBox1.Checked = False

                End If
                If reader2("ια") = "ja" Then
                    ContractForm.MeasureCheckBox2.Checked = True
                Else
                    ContractForm.MeasureCheckBox2.Checked = False

                End If
                If reader2("ιε") = "ja" Then
                    ContractForm.MeasureCheckBox6.Checked = True
                Else
                    ContractForm.MeasureCheckBox6.Checked = False

                End If
            End While
            reader2.Close()
            SQLcon2.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


        ' As in the other loaders, this runs after the Try whether or not the load succeeded.
        DrawDvmChart()
        ContractForm.dvmspeichernbutton.Visible = False
    End Sub
#End Region

#Region "Karte3"
    ''' <summary>
    ''' Draws the Average layout into AverageSeries1Picture. It has six optional marks from boxes
    ''' 1–6, sized like those on the first preview of DrawDvrgCharts. It also has an always-drawn
    ''' block at box 7 with a fixed height of 90 mm, CInt(48.65) = 49 px.
    ''' </summary>
    Public Sub DrawDvagvChart()
        ' PapierDarstellung!

        Dim X As Long = 160 ' Original (zB.) Papierformat in mm
        Dim Y As Long = 296
        Dim UmrechnungPapier As Decimal = X / Y
        Dim myBitmap1 As New Bitmap(113, 160)
        Dim g1 As Graphics = Graphics.FromImage(myBitmap1)

        Dim myBrush As New SolidBrush(Color.Green)
        If ContractForm.AverageCheckBox1.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.AverageTextBox1.Text) * UmrechnungPapier), CInt(60 * UmrechnungPapier), CInt(20 * UmrechnungPapier)) ' Firma klein
        End If
        If ContractForm.AverageCheckBox2.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.AverageTextBox2.Text) * UmrechnungPapier), CInt(40 * UmrechnungPapier), CInt(5 * UmrechnungPapier)) ' Firma Mittel
        End If
        If ContractForm.AverageCheckBox3.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.AverageTextBox3.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(10 * UmrechnungPapier)) ' Firma größer
        End If
        If ContractForm.AverageCheckBox4.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.AverageTextBox4.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort klein
        End If
        If ContractForm.AverageCheckBox5.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.AverageTextBox5.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort Mittel
        End If
        If ContractForm.AverageCheckBox6.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(ContractForm.AverageTextBox6.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If

        g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(ContractForm.AverageTextBox7.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(90 * UmrechnungPapier)) ' Scheine


        ContractForm.AverageSeries1Picture.Image = myBitmap1
        ContractForm.AverageSeries1Picture.Refresh()


    End Sub
    ''' <summary>
    ''' Loads the 'kopf' row of Rechnungsgestaltung_ag into the seven Average text boxes and six
    ''' check boxes, then redraws and hides dvagvspeichernbutton. Error handling and row rules are
    ''' the same as in the other two loaders.
    ''' </summary>
    Public Sub LoadDvagvFromDatabase()


        Try

            Dim SQLcon20 As New SqlClient.SqlConnection
            Dim Builder20 As New SqlClient.SqlConnectionStringBuilder
            Builder20.DataSource = ContractForm.ServerName
            Builder20.InitialCatalog = ContractForm.DatabaseName
            Builder20.IntegratedSecurity = False
            Builder20.UserID = ContractForm.UserName
            Builder20.Password = ContractForm.Password
            SQLcon20.ConnectionString = Builder20.ConnectionString
            SQLcon20.Open()

            Dim command20 As SqlCommand
            Dim reader20 As SqlDataReader

            command20 = New SqlCommand("SELECT * FROM Rechnungsgestaltung_ag WHERE Kennwort='kopf'", SQLcon20)
            reader20 = command20.ExecuteReader


            While reader20.Read
                ContractForm.AverageTextBox1.Text = reader20("x").ToString
                ContractForm.AverageTextBox2.Text = reader20("y").ToString
                ContractForm.AverageTextBox3.Text = reader20("μ").ToString
                ContractForm.AverageTextBox4.Text = reader20("o").ToString
                ContractForm.AverageTextBox5.Text = reader20("ψ").ToString
                ContractForm.AverageTextBox6.Text = reader20("θ").ToString
                ContractForm.AverageTextBox7.Text = reader20("ξ").ToString


                ' Flags ι to ιε map in order to check boxes 1 to 6, and only the exact value "ja"
                ' checks a box.
                If reader20("ι") = "ja" Then
                    ContractForm.AverageCheckBox1.Checked = True
                Else
                    ContractForm.AverageCheckBox1.Checked = False

                End If
                If reader20("ια") = "ja" Then
                    ContractForm.AverageCheckBox2.Checked = True
                Else
                    ContractForm.AverageCheckBox2.Checked = False

                End If

                If reader20("ιβ") = "ja" Then
                    ContractForm.AverageCheckBox3.Checked = True
                Else
                    ContractForm.AverageCheckBox3.Checked = False

                End If
                If reader20("ιγ") = "ja" Then
                    ContractForm.AverageCheckBox4.Checked = True
                Else
                    ContractForm.AverageCheckBox4.Checked = False

                End If
                If reader20("ιδ") = "ja" Then
                    ContractForm.AverageCheckBox5.Checked = True
                Else
                    ContractForm.AverageCheckBox5.Checked = False

                End If
                If reader20("ιε") = "ja" Then
                    ContractForm.AverageCheckBox6.Checked = True
                Else
                    ContractForm.AverageCheckBox6.Checked = False

                End If

            End While
            reader20.Close()
            SQLcon20.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


        DrawDvagvChart()
        ContractForm.dvagvspeichernbutton.Visible = False
    End Sub
#End Region

End Module
