''' <summary>
''' Lets the forms grow a plain array item by item (arr.Add(x)), as they do with their row and
''' parameter arrays. An array still Nothing gets its first element.
''' </summary>
Module mdlArrayExtensions

    <System.Runtime.CompilerServices.Extension>
    Public Sub Add(Of T)(ByRef arr() As T, item As T)
        If arr Is Nothing Then
            ReDim arr(0)
        Else
            ReDim Preserve arr(arr.Length)
        End If
        arr(arr.Length - 1) = item
    End Sub

End Module
