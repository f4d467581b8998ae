Imports System.Windows.Forms
Imports System.Drawing.Printing

Imports System.Data.SqlClient

Imports ComponentFactory.Krypton.Toolkit

Partial Module FormDataLoader

    ''' <summary>
    ''' A panel counts as unsaved only when it is visible and its heading ends with "*". Any such
    ''' panel triggers a Yes/No prompt, and the form closes only on Yes. With no unsaved panel the
    ''' form closes at once.
    ''' </summary>
    Public Sub CloseMainForm()

        Dim unsavedChanges As Boolean = False

        If ContractForm.einstellungspanel.Visible = True And ContractForm.einstellungspanel.ValuesPrimary.Heading.EndsWith("*") = True Then
            unsavedChanges = True
        End If

        If ContractForm.stammdatenpanel.Visible = True And ContractForm.stammdatenpanel.ValuesPrimary.Heading.EndsWith("*") = True Then
            unsavedChanges = True
        End If


        If ContractForm.kundenpanel.Visible = True And ContractForm.kundenpanel.ValuesPrimary.Heading.EndsWith("*") = True Then
            unsavedChanges = True
        End If

        If unsavedChanges = True Then
            Dim no As DialogResult = KryptonMessageBox.Show("Falls sie ohne speichern der Daten zum Hauptmenü wechseln, gehen die eingegebenen Daten verloren. Möchten sie ohne Sichern zum Hauptmenü zurckkehren ?", "Zum Hauptmenü wechseln", MessageBoxButtons.YesNo)

            ' Any answer other than Yes leaves the form open with its edits intact.
            If no = Windows.Forms.DialogResult.Yes Then
                ContractForm.Close()
            End If
        Else
            ContractForm.Close()

        End If


    End Sub

End Module
