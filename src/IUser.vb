''' <summary>
''' Read-only user identity with name, numeric id, current department and cash drawer id.
''' </summary>
Public Interface IUser
    ReadOnly Property UserName As String
    ReadOnly Property FullName As String
    ReadOnly Property UserID As Int64
    ReadOnly Property CurrentDept As String
    ReadOnly Property CurrentDeptID As Int64
    ReadOnly Property CashDrawerID As Int32
End Interface
