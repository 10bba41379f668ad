' Stand-in for the SolidWorks process: it does nothing but wait until it is ended.
Module SLDWORKS
    Sub Main()
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
    End Sub
End Module
