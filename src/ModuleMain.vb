''' <summary>
''' Module-level parallel arrays hold 25 text and 25 picture entries, each entry's properties
''' sharing one index from 0 to 24.
''' </summary>
Module ModuleMain
    Public text_font(24) As Font
    Public text_descr(24) As String
    Public text_color(24) As Color
    Public text_align(24) As Integer
    Public text_stacking(24) As Long
    ''' <summary>
    ''' Starting at -1, outside the arrays' range, this indexes no entry until assigned.
    ''' </summary>
    Public currentpict As Integer = -1

    Public pict_xyratio(24) As Single
    Public pict_rotation(24) As Integer
    Public pict_stacking(24) As Long
    Public pict_file(24) As String
    Public currenttxt As Integer = -1

    Public pict_framecolor(24) As Integer
    Public pict_framethickness(24) As Integer
End Module
