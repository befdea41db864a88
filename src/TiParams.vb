''' <summary>
''' Holds a set of settings as public fields with no logic of its own, so callers read and write
''' them directly and nothing checks their values.
''' </summary>
Public Class TiParams
    Public inputfile As String
    Public size As Long
    Public parts As Long
    Public header As String
    Public varname As String
    Public desc As String
    Public picture As Boolean
    Public picname As String
    Public latin As Boolean
    Public run As Boolean
    Public delete As Boolean
    'Option1
    Public sstring As String
    Public slimit As Long
    'Option2-3
    Public join As Boolean
    Public split As Boolean
    'Option4-5
    Public makefile As Boolean
    'Options Manager
    Public t_line As Boolean
    Public t_space As Boolean
    Public t_double As Boolean
    ''' <summary>
    ''' Unlike the Boolean flags beside them, this field and the next are Integers, so each can hold
    ''' more than two states.
    ''' </summary>
    Public c_model As Integer
    Public m_edit As Integer

End Class
