Option Compare Text

#Region " Imports "

Imports System.Math
Imports System.ComponentModel

Imports Microsoft.Win32
Imports Microsoft.Win32.Registry

Imports TordaTec.clsUtility
Imports TordaTec.clsMatrixWT



#End Region 'Imports

Partial Public Class fclsFormMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region 'Windows Form Designer generated code

End Class
