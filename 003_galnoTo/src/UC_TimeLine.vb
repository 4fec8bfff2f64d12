''' <summary>
''' An empty user control type with no members of its own.
''' </summary>
Friend Class UC_TimeLine
    Inherits UserControl
End Class
