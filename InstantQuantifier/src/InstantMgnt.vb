''' <summary>
''' Names the zero-based column positions 0 through 8 of an activity record, from date to ID, as
''' public constants usable across the project.
''' </summary>
Public Module InstantMgnt
    Public Const colActDate As Integer = 0
    Public Const colActHour As Integer = 1
    Public Const colActType As Integer = 2
    Public Const colActCustomer As Integer = 3
    Public Const colActPartner As Integer = 4
    Public Const colActProject As Integer = 5
    Public Const colActStatus As Integer = 6
    Public Const colActNote As Integer = 7
    ''' <summary>
    ''' The ID is last, so nine columns are named in all.
    ''' </summary>
    Public Const colActID As Integer = 8
End Module
