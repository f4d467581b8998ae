''' <summary>
''' Declares the DatePickerForm class, which defines no members or handlers here.
''' </summary>
Public Class DatePickerForm

End Class
