Public Class Strings
    ''' <summary>
    ''' Splits SearchIn on commas and returns True only when a piece equals SearchFor exactly, case
    ''' and spaces included, so in "a, b" the search for "b" fails because the piece is " b".
    ''' </summary>
    Public Function InList(ByVal SearchIn As String, ByVal SearchFor As String) As Boolean
        Dim SFCounter As Integer
        Dim FoundSF As Boolean
        Dim List() As String

        FoundSF = False
        List = SearchIn.Split(",".ToCharArray)
        For SFCounter = 0 To List.GetUpperBound(0)
            If SearchFor = List(SFCounter) Then
                FoundSF = True
                Exit For
            End If
        Next

        InList = FoundSF

    End Function

    ''' <summary>
    ''' Every character of Separator splits on its own, so ";|" splits on either character.
    ''' </summary>
    Public Function InList(ByVal SearchIn As String, ByVal SearchFor As String,
            ByVal Separator As String) As Boolean
        Dim SFCounter As Integer
        Dim FoundSF As Boolean
        Dim List() As String

        FoundSF = False
        List = SearchIn.Split(Separator.ToCharArray)
        For SFCounter = 0 To List.GetUpperBound(0)
            If SearchFor = List(SFCounter) Then
                FoundSF = True
                Exit For
            End If
        Next

        InList = FoundSF

    End Function

    ''' <summary>
    ''' StartingAt is 1-based: Remove("abcdef", 2, 3) keeps "a" and "ef", giving "aef".
    ''' </summary>
    Public Function Remove(ByVal RemoveFrom As String, ByVal StartingAt As Integer,
            ByVal CharsToRemove As Integer) As String

        ' A StartingAt below 1, or StartingAt + CharsToRemove - 1 past the string's length, makes
        ' Substring throw.
        Remove = RemoveFrom.Substring(0, StartingAt - 1) & RemoveFrom.Substring(StartingAt + CharsToRemove - 1)

    End Function

End Class
