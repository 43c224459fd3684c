Option Strict On
Option Explicit On


Namespace HelloWorld
Partial Public Class _Default
End Class
End Namespace
