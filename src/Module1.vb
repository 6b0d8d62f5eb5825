Module Module1
    ' The retained (B, F) and the user-chosen (UB, UF) back and fore colours of Form1.
    Public myBColor As Color
    Public myFColor As Color
    Public myUBColor As Color
    Public myUFColor As Color

    ' The one About window; Nothing while none is open.
    Public F2 As frmAbout
End Module
