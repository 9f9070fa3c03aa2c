' Stand-in for GetObject of Visual Basic's run-time, whose Mono build raises error 429 when no path
' is given. With no path it attaches to the running application the way this machine can: it makes
' the class of that ProgId as CreateObject does (every object of the CAD stand-in shares the one open
' drawing and window). With a path it hands on to the run-time's own GetObject. Compiled into the
' program, so that its calls find this module before the imported Interaction module.
Module GetObjectStandIn

    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName Is Nothing Then Return CreateObject([Class])
        Return Interaction.GetObject(PathName, [Class])
    End Function

End Module
