' CreateObject under Mono, which has no COM: a ProgId names a class whose ProgId attribute or full name fits, in the
' assembly named by the ProgId's first part (the stand-ins in stubs/, e.g. stubs/Word); others go to Visual Basic's CreateObject.
Friend Module ComObjects
    Public Function CreateObject(ByVal ProgId As String, Optional ByVal ServerName As String = "") As Object
        Try
            For Each t In Reflection.Assembly.Load(ProgId.Split("."c)(0)).GetExportedTypes()
                Dim attr = CType(Attribute.GetCustomAttribute(t, GetType(Runtime.InteropServices.ProgIdAttribute)), Runtime.InteropServices.ProgIdAttribute)
                If (attr IsNot Nothing AndAlso attr.Value = ProgId) OrElse t.FullName = ProgId Then Return Activator.CreateInstance(t)
            Next
        Catch ex As IO.FileNotFoundException
        End Try
        Return Interaction.CreateObject(ProgId, ServerName)
    End Function
End Module
