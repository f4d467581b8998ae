Imports System.Windows.Forms
Imports System.Drawing.Printing

Imports System.Data.SqlClient

Imports ComponentFactory.Krypton.Toolkit

Partial Module FormDataLoader

    Public Sub CloseMainForm()

        Dim unsavedChanges As Boolean = False

        If zeefaktur.einstellungspanel.Visible = True And zeefaktur.einstellungspanel.ValuesPrimary.Heading.EndsWith("*") = True Then
            unsavedChanges = True
        End If

        If zeefaktur.stammdatenpanel.Visible = True And zeefaktur.stammdatenpanel.ValuesPrimary.Heading.EndsWith("*") = True Then
            unsavedChanges = True
        End If


        If zeefaktur.kundenpanel.Visible = True And zeefaktur.kundenpanel.ValuesPrimary.Heading.EndsWith("*") = True Then
            unsavedChanges = True
        End If

        If unsavedChanges = True Then
            Dim no As DialogResult = KryptonMessageBox.Show("Falls sie ohne speichern der Daten zum Hauptmenü wechseln, gehen die eingegebenen Daten verloren. Möchten sie ohne Sichern zum Hauptmenü zurckkehren ?", "Zum Hauptmenü wechseln", MessageBoxButtons.YesNo)

            If no = Windows.Forms.DialogResult.Yes Then
                zeefaktur.Close()
            End If
        Else
            zeefaktur.Close()

        End If


    End Sub

End Module
