' Stand-in for Visual Basic's GetObject(, Class), which always fails here because there is no COM.
' It gives the running object of a ProgId: the stand-in class of that ProgId, made by CreateObject,
' which raises as the real call does when its host program is not running.
Public Module StandInGetObject

    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        Return CreateObject([Class])
    End Function

End Module
