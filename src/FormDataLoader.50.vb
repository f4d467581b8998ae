Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports System.Data.SqlClient
Partial Module FormDataLoader
#Region "Laden"
    Public Sub DrawDvrgCharts()
        ' PapierDarstellung!

        Dim X As Long = 160 ' Original (zB.) Papierformat in mm
        Dim Y As Long = 296
        Dim UmrechnungPapier As Decimal = X / Y
        Dim myBitmap1 As New Bitmap(113, 160)
        Dim myBitmap2 As New Bitmap(113, 160)
        Dim g1 As Graphics = Graphics.FromImage(myBitmap1)
        Dim g2 As Graphics = Graphics.FromImage(myBitmap2)

        Dim myBrush As New SolidBrush(Color.Green)
        If zeefaktur.dvrgcb1.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb1.Text) * UmrechnungPapier), CInt(60 * UmrechnungPapier), CInt(20 * UmrechnungPapier)) ' Firma klein
        End If
        If zeefaktur.dvrgcb2.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb2.Text) * UmrechnungPapier), CInt(40 * UmrechnungPapier), CInt(5 * UmrechnungPapier)) ' Firma Mittel
        End If
        If zeefaktur.dvrgcb3.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb3.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(10 * UmrechnungPapier)) ' Firma größer
        End If
        If zeefaktur.dvrgcb4.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb4.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort klein
        End If
        If zeefaktur.dvrgcb5.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb5.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort Mittel
        End If
        If zeefaktur.dvrgcb6.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb6.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If
        If zeefaktur.dvrgcb13.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb13.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If
        g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb7.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt((Y - CDec(zeefaktur.dvrgtb7.Text) - CDec(zeefaktur.dvrgtb8.Text)) * UmrechnungPapier)) ' Scheine


        If zeefaktur.dvrgcb9.Checked = True Then
            g2.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb9.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort klein
        End If
        If zeefaktur.dvrgcb10.Checked = True Then
            g2.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb10.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort Mittel
        End If

        g2.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvrgtb11.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt((Y - CDec(zeefaktur.dvrgtb11.Text) - CDec(zeefaktur.dvrgtb12.Text)) * UmrechnungPapier)) ' Scheine

        zeefaktur.dvrgs1pb.Image = myBitmap1
        zeefaktur.dvrgs2pb.Image = myBitmap2
        zeefaktur.dvrgs1pb.Refresh()
        zeefaktur.dvrgs2pb.Refresh()


    End Sub
    Public Sub LoadDvrgFromDatabase()
        Try

            Dim SQLcon10 As New SqlClient.SqlConnection
            Dim Builder10 As New SqlClient.SqlConnectionStringBuilder
            Builder10.DataSource = zeefaktur.DatabaseServer
            Builder10.InitialCatalog = zeefaktur.DatabaseName
            Builder10.IntegratedSecurity = False
            Builder10.UserID = zeefaktur.DatabaseUser
            Builder10.Password = zeefaktur.DatabasePassword
            SQLcon10.ConnectionString = Builder10.ConnectionString
            SQLcon10.Open()

            Dim command10 As SqlCommand
            Dim reader10 As SqlDataReader

            command10 = New SqlCommand("SELECT * FROM Rechnungsgestaltung_gast WHERE Kennwort='kopf'", SQLcon10)
            reader10 = command10.ExecuteReader


            While reader10.Read
                zeefaktur.dvrgtb1.Text = reader10("x").ToString
                zeefaktur.dvrgtb2.Text = reader10("y").ToString
                zeefaktur.dvrgtb3.Text = reader10("μ").ToString
                zeefaktur.dvrgtb4.Text = reader10("o").ToString
                zeefaktur.dvrgtb5.Text = reader10("ψ").ToString
                zeefaktur.dvrgtb6.Text = reader10("θ").ToString
                zeefaktur.dvrgtb7.Text = reader10("ξ").ToString
                zeefaktur.dvrgtb8.Text = reader10("ς").ToString
                zeefaktur.dvrgtb9.Text = reader10("ν").ToString
                zeefaktur.dvrgtb10.Text = reader10("ρ1").ToString
                zeefaktur.dvrgtb11.Text = reader10("ρ2").ToString
                zeefaktur.dvrgtb12.Text = reader10("ρ3").ToString
                zeefaktur.dvrgtb13.Text = reader10("ρ4").ToString

                If reader10("ι") = "ja" Then
                    zeefaktur.dvrgcb1.Checked = True
                Else
                    zeefaktur.dvrgcb1.Checked = False

                End If
                If reader10("ια") = "ja" Then
                    zeefaktur.dvrgcb2.Checked = True
                Else
                    zeefaktur.dvrgcb2.Checked = False

                End If

                If reader10("ιβ") = "ja" Then
                    zeefaktur.dvrgcb3.Checked = True
                Else
                    zeefaktur.dvrgcb3.Checked = False

                End If
                If reader10("ιγ") = "ja" Then
                    zeefaktur.dvrgcb4.Checked = True
                Else
                    zeefaktur.dvrgcb4.Checked = False

                End If
                If reader10("ιδ") = "ja" Then
                    zeefaktur.dvrgcb5.Checked = True
                Else
                    zeefaktur.dvrgcb5.Checked = False

                End If
                If reader10("ιε") = "ja" Then
                    zeefaktur.dvrgcb6.Checked = True
                Else
                    zeefaktur.dvrgcb6.Checked = False

                End If
                If reader10("ιι") = "ja" Then
                    zeefaktur.dvrgcb9.Checked = True
                Else
                    zeefaktur.dvrgcb9.Checked = False

                End If
                If reader10("ιια") = "ja" Then
                    zeefaktur.dvrgcb10.Checked = True
                Else
                    zeefaktur.dvrgcb10.Checked = False

                End If
                If reader10("ιιδ") = "ja" Then
                    zeefaktur.dvrgcb13.Checked = True
                Else
                    zeefaktur.dvrgcb13.Checked = False

                End If

            End While
            reader10.Close()
            SQLcon10.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


        DrawDvrgCharts()
        zeefaktur.dvrgspeichernbutton.Visible = False


    End Sub

#End Region

#Region "Karte1"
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
        If zeefaktur.dvmcb1.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvmtb1.Text) * UmrechnungPapier), CInt(60 * UmrechnungPapier), CInt(20 * UmrechnungPapier)) ' Firma klein
        End If
        If zeefaktur.dvmcb2.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvmtb2.Text) * UmrechnungPapier), CInt(40 * UmrechnungPapier), CInt(5 * UmrechnungPapier)) ' Firma Mittel
        End If

        If zeefaktur.dvmcb6.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvmtb6.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If
        g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvmtb7.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(75 * UmrechnungPapier)) ' Scheine

        zeefaktur.dvms1pb.Image = myBitmap1
        zeefaktur.dvms1pb.Refresh()

    End Sub

    Public Sub LoadDvmFromDatabase()


        Try

            Dim SQLcon2 As New SqlClient.SqlConnection
            Dim Builder2 As New SqlClient.SqlConnectionStringBuilder
            Builder2.DataSource = zeefaktur.DatabaseServer
            Builder2.InitialCatalog = zeefaktur.DatabaseName
            Builder2.IntegratedSecurity = False
            Builder2.UserID = zeefaktur.DatabaseUser
            Builder2.Password = zeefaktur.DatabasePassword
            SQLcon2.ConnectionString = Builder2.ConnectionString
            SQLcon2.Open()

            Dim command2 As SqlCommand
            Dim reader2 As SqlDataReader

            command2 = New SqlCommand("SELECT * FROM Rechnungsgestaltung_mensch WHERE Kennwort='kopf'", SQLcon2)
            reader2 = command2.ExecuteReader


            While reader2.Read
                zeefaktur.dvmtb1.Text = reader2("x").ToString
                zeefaktur.dvmtb2.Text = reader2("y").ToString
                zeefaktur.dvmtb6.Text = reader2("θ").ToString
                zeefaktur.dvmtb7.Text = reader2("ξ").ToString
                If reader2("ι") = "ja" Then
                    zeefaktur.dvmcb1.Checked = True
                Else
                    zeefaktur.dvmcb1.Checked = False

                End If
                If reader2("ια") = "ja" Then
                    zeefaktur.dvmcb2.Checked = True
                Else
                    zeefaktur.dvmcb2.Checked = False

                End If
                If reader2("ιε") = "ja" Then
                    zeefaktur.dvmcb6.Checked = True
                Else
                    zeefaktur.dvmcb6.Checked = False

                End If
            End While
            reader2.Close()
            SQLcon2.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


        DrawDvmChart()
        zeefaktur.dvmspeichernbutton.Visible = False
    End Sub
#End Region

#Region "Karte3"
    Public Sub DrawDvagvChart()
        ' PapierDarstellung!

        Dim X As Long = 160 ' Original (zB.) Papierformat in mm
        Dim Y As Long = 296
        Dim UmrechnungPapier As Decimal = X / Y
        Dim myBitmap1 As New Bitmap(113, 160)
        Dim g1 As Graphics = Graphics.FromImage(myBitmap1)

        Dim myBrush As New SolidBrush(Color.Green)
        If zeefaktur.dvagvcb1.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvagvtb1.Text) * UmrechnungPapier), CInt(60 * UmrechnungPapier), CInt(20 * UmrechnungPapier)) ' Firma klein
        End If
        If zeefaktur.dvagvcb2.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvagvtb2.Text) * UmrechnungPapier), CInt(40 * UmrechnungPapier), CInt(5 * UmrechnungPapier)) ' Firma Mittel
        End If
        If zeefaktur.dvagvcb3.Checked = True Then
            g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvagvtb3.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(10 * UmrechnungPapier)) ' Firma größer
        End If
        If zeefaktur.dvagvcb4.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvagvtb4.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort klein
        End If
        If zeefaktur.dvagvcb5.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvagvtb5.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort Mittel
        End If
        If zeefaktur.dvagvcb6.Checked = True Then
            g1.FillRectangle(myBrush, CInt(134 * UmrechnungPapier), CInt(CDec(zeefaktur.dvagvtb6.Text) * UmrechnungPapier), CInt(57 * UmrechnungPapier), CInt(2 * UmrechnungPapier)) ' Ort größer
        End If

        g1.FillRectangle(myBrush, CInt(26 * UmrechnungPapier), CInt(CDec(zeefaktur.dvagvtb7.Text) * UmrechnungPapier), CInt(165 * UmrechnungPapier), CInt(90 * UmrechnungPapier)) ' Scheine


        zeefaktur.dvagvs1pb.Image = myBitmap1
        zeefaktur.dvagvs1pb.Refresh()


    End Sub
    Public Sub LoadDvagvFromDatabase()


        Try

            Dim SQLcon20 As New SqlClient.SqlConnection
            Dim Builder20 As New SqlClient.SqlConnectionStringBuilder
            Builder20.DataSource = zeefaktur.DatabaseServer
            Builder20.InitialCatalog = zeefaktur.DatabaseName
            Builder20.IntegratedSecurity = False
            Builder20.UserID = zeefaktur.DatabaseUser
            Builder20.Password = zeefaktur.DatabasePassword
            SQLcon20.ConnectionString = Builder20.ConnectionString
            SQLcon20.Open()

            Dim command20 As SqlCommand
            Dim reader20 As SqlDataReader

            command20 = New SqlCommand("SELECT * FROM Rechnungsgestaltung_ag WHERE Kennwort='kopf'", SQLcon20)
            reader20 = command20.ExecuteReader


            While reader20.Read
                zeefaktur.dvagvtb1.Text = reader20("x").ToString
                zeefaktur.dvagvtb2.Text = reader20("y").ToString
                zeefaktur.dvagvtb3.Text = reader20("μ").ToString
                zeefaktur.dvagvtb4.Text = reader20("o").ToString
                zeefaktur.dvagvtb5.Text = reader20("ψ").ToString
                zeefaktur.dvagvtb6.Text = reader20("θ").ToString
                zeefaktur.dvagvtb7.Text = reader20("ξ").ToString


                If reader20("ι") = "ja" Then
                    zeefaktur.dvagvcb1.Checked = True
                Else
                    zeefaktur.dvagvcb1.Checked = False

                End If
                If reader20("ια") = "ja" Then
                    zeefaktur.dvagvcb2.Checked = True
                Else
                    zeefaktur.dvagvcb2.Checked = False

                End If

                If reader20("ιβ") = "ja" Then
                    zeefaktur.dvagvcb3.Checked = True
                Else
                    zeefaktur.dvagvcb3.Checked = False

                End If
                If reader20("ιγ") = "ja" Then
                    zeefaktur.dvagvcb4.Checked = True
                Else
                    zeefaktur.dvagvcb4.Checked = False

                End If
                If reader20("ιδ") = "ja" Then
                    zeefaktur.dvagvcb5.Checked = True
                Else
                    zeefaktur.dvagvcb5.Checked = False

                End If
                If reader20("ιε") = "ja" Then
                    zeefaktur.dvagvcb6.Checked = True
                Else
                    zeefaktur.dvagvcb6.Checked = False

                End If

            End While
            reader20.Close()
            SQLcon20.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


        DrawDvagvChart()
        zeefaktur.dvagvspeichernbutton.Visible = False
    End Sub
#End Region

End Module
