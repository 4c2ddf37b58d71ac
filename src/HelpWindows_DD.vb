''' <summary>
''' Declares an empty class, visible only within its assembly, that adds no members.
''' </summary>
Friend Class HelpWindows_DD


End Class
