' Stand-in for SHDocVw, the COM library of the Windows browser control: Form1 only declares a field
' of InternetExplorer.
Namespace SHDocVw

    Public Class InternetExplorer
    End Class

End Namespace
