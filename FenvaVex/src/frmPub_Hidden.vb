' Declares an empty partial part of the frmPub_Hidden form class.
Namespace FenvaVex
Public Class frmPub_Hidden

End Class
End Namespace
