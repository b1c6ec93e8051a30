''' <summary>
''' The program's forms, set once in form1_Load.
''' </summary>
Module Globals
    Public frmForm1 As form1
    Public frmForm2 As Form2
End Module
