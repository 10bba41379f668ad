Public Class clsUtil

    ''' <summary>
    ''' Returns sPath ending in sSeparator, or in "\" when sSeparator is empty; it is added only
    ''' when missing.
    ''' </summary>
    Public Shared Function Path_FixTrailingSeparator(ByVal sPath As String, ByVal sSeparator As String) As String
        If Len(sSeparator) = 0 Then sSeparator = "\"
        If Not sPath.EndsWith(sSeparator) Then sPath = sPath & sSeparator
        Return sPath
    End Function

End Class
